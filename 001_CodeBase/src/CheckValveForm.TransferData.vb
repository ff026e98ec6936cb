' Copies the check valve spec window's controls into FormJctObj and handles the window's control
' events. Transfer_CheckValve_Data is the central path. It writes the common junction data, then
' the inertia, loss, pressure, area, multiplier and optimization settings into
' FormJctObj.JCheckValve. It then settles the raw data link, the custom name and the design
' alerts. UpdateStatusList reruns that whole transfer before refreshing the undefined-items list,
' so the list always reflects the current controls. The loss-model, base-area and transient
' handlers rearrange controls and units, and they share LoadFlag so that filling the form skips
' the custom-list checks and curve fit resets a user change would trigger.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class CheckValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iSpecWinOptimization
	
	' The loss models of FRM_LossModel: each option's Tag, stored in LossType.
	Private Enum LossModelEnum
		Cv = 0
		KConstant = 1
		''' <summary>
		''' The values are not contiguous. Any tag other than these four falls to the non-Cv
		''' branches below, which use the restricted-area box and read four multiplier columns.
		''' </summary>
		ResistanceCurve = 3
		KvConstant = 7
	End Enum
	
	''' <summary>
	''' Writes every control value into FormJctObj, the form's working junction.
	''' JctObj(CurrentJctIndex) is only read here, to compare raw data file names. Common data goes
	''' first, and the custom-name test comes after all valve data is set, because BuildJctTypeData
	''' reads the finished object.
	''' </summary>
	Private Sub Transfer_CheckValve_Data()
		
		Dim i As Integer
		Dim j As Integer
		Dim k As String
		Dim RestrictedDataSourceUsage As GlobalMod.datasourceEnum
		
		' Ten slots, 0 to 9, so that a grid column number can index the array directly.
		Dim LossDblAry(9) As Single
		
		' Outside EXE_Mode no handler is set, so the first failing conversion or property set
		' raises to the caller and stops the transfer there.
		If EXE_Mode Then On Error Resume Next 'assume always want to set as many values as possible
		
		XferCommonJctData(Me)
		
		With FormJctObj.JCheckValve
			' If no inertia option is checked, the Else branch falls back to Traditional with no
			' dynamic performance, the same as the Traditional option.
			If OPT_Inertia_Traditional.Checked = True Then
				.ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.Traditional
				.DynamicPerformanceType = CJctCheckValve.CheckValveDynamicPerformanceType.none
			ElseIf OPT_Inertia_Decelerate.Checked = True Then 
				.ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.CloseOnDeceleration
				' The combo's SelectedIndex is stored as the enum value, so the combo's item order
				' must match CheckValveDynamicPerformanceType. With no selection this stores -1.
				.DynamicPerformanceType = CMB_DynPerformance.SelectedIndex
			ElseIf OPT_Inertia_SwingCheck.Checked = True Then 
				.ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.SwingCheck
				.DynamicPerformanceType = CJctCheckValve.CheckValveDynamicPerformanceType.none
			Else 
				.ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.Traditional
				.DynamicPerformanceType = CJctCheckValve.CheckValveDynamicPerformanceType.none
			End If
			
			' FD, FL and ID are zeroed here and only the Cv and Kv branch below sets them
			' again, so every other loss model stores 0 and "None" for them.
			.LossType = GetOption(FRM_LossModel, -1)
			.FD = 0
			.FL = 0
			.ID = 0
			.IDUnits = "None"

            ' The resistance curve takes no loss value (the loss box is off), so it stores 0 for
            ' the user loss. For the other models, blank text stores -1, so an empty entry stays
            ' distinct from a typed zero.
            Select Case .LossType
                Case LossModelEnum.ResistanceCurve
                    .LossValueUser = 0
                Case Else
                    ' For example, empty text stores -1 while the text "0" stores 0.
                    If Len(TXT_Loss.Text) > 0 Then
                        .LossValueUser = CommonNumbers.CSingle(TXT_Loss.Text, False, False)
                    Else
                        .LossValueUser = -1
                    End If
            End Select

			' The units combo holds length or pressure-differential units, depending on which
			' delta pressure option last loaded it. An empty value stores 0 with "None" units.
			If Len(TXT_DeltaPressure.Text) > 0 Then
				.DeltaPressure = CommonNumbers.CSingle(TXT_DeltaPressure.Text, False, False)
				.DeltaPressureUnits = CMB_DeltaPressureUnits.Text
			Else
				.DeltaPressure = 0
				.DeltaPressureUnits = "None"
			End If
			
			' Same rule as delta pressure: units are stored only with a typed value, otherwise 0
			' and "None".
			If Len(TXT_CloseVelocity.Text) > 0 Then
				.CloseVelocity = CommonNumbers.CSingle(TXT_CloseVelocity.Text, False, False)
				.CloseVelocityUnits = CMB_CloseVelocityUnits.Text
			Else
				.CloseVelocity = 0
				.CloseVelocityUnits = "None"
			End If
			
			' Cv and Kv take the restricted area from TXT_xt, always unitless, and turn
			' non-positive entries into 0. Other models read the restricted-area box with its
			' units.
			If ((.LossType = LossModelEnum.Cv) Or (.LossType = LossModelEnum.KvConstant)) Then
				
				If (CommonNumbers.CSingle(TXT_xt.Text, False, False) > 0) Then
					.RestrictedArea = CommonNumbers.CSingle(TXT_xt.Text, False, False)
				Else
					.RestrictedArea = 0
				End If
				.RestrictedAreaUnits = "None"
				
				If (CommonNumbers.CSingle(TXT_FD.Text, False, False) > 0) Then 
					.FD = CommonNumbers.CSingle(TXT_FD.Text, False, False)
				Else
					.FD = 0
				End If
				
				If (CommonNumbers.CSingle(TXT_FL.Text, False, False) > 0) Then 
					.FL = CommonNumbers.CSingle(TXT_FL.Text, False, False)
				Else
					.FL = 0
				End If
				
				' The ID units are taken from the combo only for a positive ID. Otherwise the 0
				' and "None" reset is written again.
				If (CommonNumbers.CSingle(TXT_ID.Text, False, False) > 0) Then 
					.ID = CommonNumbers.CSingle(TXT_ID.Text, False, False)
					.IDUnits = CMB_IDUnits.Text
				Else
					.ID = 0
					.IDUnits = "None"
				End If
				
			Else

                ' Text that is present is converted as typed, including zero or negative values.
                ' Only an empty box falls back to 0 and "None".
                If Len(TXT_RestrictedArea.Text) > 0 Then
                    .RestrictedArea = CommonNumbers.CSingle(TXT_RestrictedArea.Text, False, False)
                    .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
                Else
                    .RestrictedArea = 0
                    .RestrictedAreaUnits = "None"
                End If

            End If
			
			' The valve state is reset to 0 on every transfer, whatever it held before.
			.ValveState = 0
			
			.BaseAreaUnits = "None"
			' A negative list value is clamped to 0, so BaseAreaType never holds a negative
			' number.
			.BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
			If (.BaseAreaType < 0) Then .BaseAreaType = 0
			' Only the user area and the user diameter use the typed value and its units.
			If (.BaseAreaType = BaseAreaTypeEnum.baseareaUserArea Or .BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter) Then
				' For example, the user diameter type with "2" stores 2 with the diameter units
				' that the base-area handler loaded into CMB_UserBaseAreaUnits. The four upstream
				' and downstream types store 0 and "None", matching their cleared, disabled entry
				' box.
				.BaseAreaValue = CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False)
				.BaseAreaUnits = CMB_UserBaseAreaUnits.Text
			Else
				.BaseAreaValue = 0
				.BaseAreaUnits = "None"
			End If

            ' This inner With replaces the valve as the With target, so valve members inside it
            ' are spelled out through FormJctObj.JCheckValve.
            With GRD_LossMultiplier

                ' The multiplier list is emptied first and rebuilt from the grid on each transfer,
                ' so rows removed from the grid are removed from the valve too.
                FormJctObj.JCheckValve.ClearAllLossMultipliers(False)

                ' These units apply to the column-1 value of every row added below.
                FormJctObj.JCheckValve.LossMultipliers.XUnits = (CMB_MultiplierDiameterUnits.Text)

                ' Row 0 is the header row. A data row is skipped entirely unless its column 1 is
                ' numeric, so blank rows between entries are ignored.
                For j = 1 To GRD_LossMultiplier.Rows - 1 'Loop over each row of the grid
                    If (IsNumeric(.get_TextMatrix(j, 1))) Then
                        If (FormJctObj.JCheckValve.LossType = LossModelEnum.Cv Or FormJctObj.JCheckValve.LossType = LossModelEnum.KvConstant) Then
                            ' Cv and Kv read columns 2 to 9. Other models read columns 2 to
                            ' 5 and pass 1, 1, 1, 0 for the remaining values. A non-numeric cell
                            ' gets special output flag 3 rather than zero. Indices 0 and 1 of
                            ' LossDblAry are unused.
                            For i = 2 To 9
                                If IsNumeric(.get_TextMatrix(j, i)) Then
                                    LossDblAry(i) = CommonNumbers.CSingle(.get_TextMatrix(j, i), False, False)
                                Else
                                    ' The flag is turned into text and then parsed back to Single,
                                    ' so a missing cell carries that flag value and not 0.
                                    LossDblAry(i) = CommonNumbers.CSingle(ToSTR(COMMON.GetSpecialOutputFlags(3, False)), False, False)
                                End If
                            Next i
                            ' Column 1 becomes the first argument, followed by the eight values
                            ' from columns 2 to 9 in order.
                            FormJctObj.JCheckValve.AddLossMultiplier_Arrow(CommonNumbers.CSingle(.get_TextMatrix(j, 1), False, False), LossDblAry(2), LossDblAry(3), LossDblAry(4), LossDblAry(5), LossDblAry(6), LossDblAry(7), LossDblAry(8), LossDblAry(9))
                        Else
                            ' LossDblAry is not cleared between rows. No stale value carries over,
                            ' because each index passed on is rewritten for every row.
                            For i = 2 To 5
                                If IsNumeric(.get_TextMatrix(j, i)) Then
                                    LossDblAry(i) = CommonNumbers.CSingle(.get_TextMatrix(j, i), False, False)
                                Else
                                    LossDblAry(i) = CommonNumbers.CSingle(ToSTR(COMMON.GetSpecialOutputFlags(3, False)), False, False)
                                End If
                            Next i
                            ' For example, a Constant K row of 6, 1.2, blank, 1, 1 adds (6, 1.2,
                            ' flag, 1, 1, 1, 1, 1, 0), where flag is the converted special output
                            ' flag.
                            FormJctObj.JCheckValve.AddLossMultiplier_Arrow(CommonNumbers.CSingle(.get_TextMatrix(j, 1), False, False), LossDblAry(2), LossDblAry(3), LossDblAry(4), LossDblAry(5), 1, 1, 1, 0)
                        End If
                    End If
                Next j
            End With
			
			
			' Runs on every transfer, including the ones started by UpdateStatusList.
			Call TransferOptimizationData()

		End With
		
		' Pending raw data is stored only when an object exists and an overwrite mode above 0 was
		' chosen.
		If ((TempRawDataObj IsNot Nothing) And TempRawDataOverwrite > 0) Then
			COMPDATA.SetRawData(TempRawDataObj, TempRawDataOverwrite)
			' Mode 3 also updates every reference. The call must come before the next line,
			' because it needs the old RawDataFileName as well as the new RefKey.
			If TempRawDataOverwrite = 3 Then COMPDATA.RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
			FormJctObj.RawDataFileName = TempRawDataObj.RefKey
		ElseIf ((FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName) And Not EmptyString(FormJctObj.RawDataFileName)) Then 
			TempRawDataOverwrite = 4
		End If
		
		
		' The built data string is compared against OriginalCustomData. Unless the custom junction
		' itself is being edited, fields outside the custom data are stripped. If any field is
		' still non-null, the link is dropped by setting CustomName to "None".
		If Not EmptyString(FormJctObj.CustomName) Then 'changed to check for CustomName '20060228
			
			k = FormJctObj.JCheckValve.BuildJctTypeData(True)
			k = FormJctObj.JCheckValve.BuildJctTypeScenarioData(3, 2, k, 0, 2, OriginalCustomData, 0, 0, RestrictedDataSourceUsage, "", -1, 0, 0, 0)
			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then k = FormJctObj.JCheckValve.RemoveNonCustomData(k) 'call to remove anything not covered by custom data
			If Not AreAllFieldsNull(k, 1) Then
				FormJctObj.CustomName = "None"
			End If
			
		End If
		
		With FormJctObj
			
			' Alerts are cleared and re-added from the checked items, so unchecking an item in the
			' list removes that alert.
			.ClearAllDesignAlerts()
			Dim li As AFTListItem
			For	Each li In LST_DesignAlerts.CheckedItems
				.AddDesignAlert(li.Value, 2, objtypesEnum.objtypeJct)
			Next li
			
		End With
		
	End Sub
	
	''' <summary>
	''' Runs the full transfer first, with all its side effects on raw data and the custom name, so
	''' that the status list judges the current control values.
	''' </summary>
	Private Sub UpdateStatusList()
		If EXE_Mode Then On Error Resume Next
		
		Transfer_CheckValve_Data()
		
		FormJctObj.ShowSpecWindowStatus(LST_Undefined)
	End Sub
	
	''' <summary>
	''' Index 0 is the opening grid and 1 the closing grid; other values do nothing. The valve's
	''' transient data is rebuilt from the grid, and the graph is shown only when at least one row
	''' has both columns numeric.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)
		Dim i As Integer
		Dim GridIn As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Dim XVal As Single
		Dim YVal As Single
		Dim RawData As CRawDataSet
		
		Select Case Index
			Case GlobalMod.CheckValveTransient.checkvalveOpeningTransient
				GridIn = GRD_TransientData_OpeningTransient
				FormJctObj.JCheckValve.ClearAllTransientData(Index, False)
				For i = 1 To GridIn.Rows - 1
					If IsNumeric(GridIn.get_TextMatrix(i, 1)) AndAlso IsNumeric(GridIn.get_TextMatrix(i, 2)) Then
						XVal = CommonNumbers.CSingle(GridIn.get_TextMatrix(i, 1), False, False)
						YVal = CommonNumbers.CSingle(GridIn.get_TextMatrix(i, 2), False, False)
						FormJctObj.JCheckValve.AddTransientData(Index, XVal, YVal)
					End If
				Next i
				
				RawData = FormJctObj.JCheckValve.TransientData(Index)
				If (RawData.NumDataPoints > 0) Then
					' Axis units come from the header row text of columns 1 and 2.
					RawData.XUnits = GridIn.get_TextMatrix(0, 1)
					RawData.YUnits(1) = GridIn.get_TextMatrix(0, 2)
					DisplayQuickGraphData(Me, FormJctObj.JCheckValve.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
				End If
				
			Case GlobalMod.CheckValveTransient.checkvalveClosingTransient
				GridIn = GRD_TransientData_ClosingTransient
				FormJctObj.JCheckValve.ClearAllTransientData(Index, False)
				For i = 1 To GridIn.Rows - 1
					If IsNumeric(GridIn.get_TextMatrix(i, 1)) AndAlso IsNumeric(GridIn.get_TextMatrix(i, 2)) Then
						' The variable names are swapped, but column 1 still goes into the first
						' data argument, in the same order as the opening case.
						YVal = CommonNumbers.CSingle(GridIn.get_TextMatrix(i, 1), False, False)
						XVal = CommonNumbers.CSingle(GridIn.get_TextMatrix(i, 2), False, False)
						FormJctObj.JCheckValve.AddTransientData(Index, YVal, XVal)
					End If
				Next i
				
				RawData = FormJctObj.JCheckValve.TransientData(Index)
				If (RawData.NumDataPoints > 0) Then
					RawData.XUnits = GridIn.get_TextMatrix(0, 1)
					RawData.YUnits(1) = GridIn.get_TextMatrix(0, 2)
					DisplayQuickGraphData(Me, FormJctObj.JCheckValve.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
				End If
		End Select
	End Sub
	
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		' The pending ItemCheck change is passed in so that the count can include the item being
		' checked or unchecked.
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		With TAB_DesignAlerts
			.Text = VB.Trim(TAB_DesignAlerts.Text)
			If NumChecked > 0 Then
				' Image 3 marks the tab while any alert is checked; -1 removes the image.
				.ImageIndex = 3
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		
		
		With CMB_BaseAreaType
			' With no selection, the user entry is cleared but its enabled state is left as it
			' was.
			If .SelectedIndex < 0 Then
				CMB_UserBaseAreaUnits.BindStart()
				TXT_UserBaseArea.Text = ""
			Else
				
				Select Case CMB_BaseAreaType.AFTListSelectedValue
					' These four types take no typed value, so the entry is cleared and disabled.
					' Transfer_CheckValve_Data stores 0 and "None" for them.
					Case GlobalMod.BaseAreaTypeEnum.baseareaUpstream, GlobalMod.BaseAreaTypeEnum.baseareaDownstream, GlobalMod.BaseAreaTypeEnum.baseareaUpstreamReduced, GlobalMod.BaseAreaTypeEnum.baseareaDownstreamReduced
						CMB_UserBaseAreaUnits.BindStart()
						TXT_UserBaseArea.Text = ""
						CMB_UserBaseAreaUnits.Enabled = False
						EnableTextBox(TXT_UserBaseArea, False, True, False)
					Case GlobalMod.BaseAreaTypeEnum.baseareaUserArea
						CMB_UserBaseAreaUnits.Enabled = True
						EnableTextBox(TXT_UserBaseArea, True, True, False)
						' The area and diameter types differ only in which unit list the units
						' combo gets.
						Load_Area_Units(CMB_UserBaseAreaUnits)
						If TXT_UserBaseArea.Enabled And TXT_UserBaseArea.Visible Then TXT_UserBaseArea.Focus()
					Case GlobalMod.BaseAreaTypeEnum.baseareaUserDiameter
						CMB_UserBaseAreaUnits.Enabled = True
						EnableTextBox(TXT_UserBaseArea, True, True, False)
						Load_Diameter_Units(CMB_UserBaseAreaUnits)
						If TXT_UserBaseArea.Enabled And TXT_UserBaseArea.Visible Then TXT_UserBaseArea.Focus()
				End Select
				
			End If
		End With
		CMB_UserBaseAreaUnits.BindEnd()
		
		' Runs after the units binding ends, whichever branch was taken.
		Call SetBaseAreaOnSpecWindow(Me)
		Call ToggleHighlightTwice()
	End Sub
	
	Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
		' Each constraint button changes the list's checks and then refreshes the sizing tab with
		' the new checked count.
		ListSelect(0, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
		' "None" means no pipe is connected. Otherwise the label's number is turned into a pipe
		' index and the Jump handler is reused to move there.
		If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Downstream.Text, False))
		BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
		If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Upstream.Text, False))
		BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
		ListSelect(-1, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
		ListSelect(1, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	Private Sub BTN_ShowGraph_Opening_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_OpeningTransient.Click
		' 0 selects the opening case of UpdateTransGraph and 1 the closing case.
		Call UpdateTransGraph(0)
	End Sub
	
	Private Sub BTN_ShowGraph_Closing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_ClosingTransient.Click
		Call UpdateTransGraph(1)
	End Sub
	
	Private Sub PIC_ButtonImage_EditLossGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_ButtonImage_EditLossGrid.Click
		' Each picture-box click forwards to its button's handler, passing that button as the
		' sender.
		Call BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
	End Sub
	
	Private Sub PIC_ButtonImage_OpenTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_ButtonImage_OpeningTransient.Click
		Call BTN_EditTransGrid_OpeningTransient_Click(BTN_EditTransGrid_OpeningTransient, New System.EventArgs())
	End Sub
	
	Private Sub PIC_ButtonImage_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_ButtonImage_ClosingTransient.Click
		Call BTN_EditTransGrid_ClosingTransient_Click(BTN_EditTransGrid_ClosingTransient, New System.EventArgs())
	End Sub
	
	Private Sub BTN_EditTransGrid_OpeningTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_OpeningTransient.Click
		' Both transient edit buttons show the same menu items and drop the shared menu just below
		' the clicked button.
		mAddTime.Visible = True
		mCvVsTime.Visible = True
		mEditGrid.Show(DirectCast(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub BTN_EditTransGrid_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_ClosingTransient.Click
		mAddTime.Visible = True
		mCvVsTime.Visible = True
		mEditGrid.Show(DirectCast(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub TAB_OpeningTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_OpeningTransient.Click
		' Only the frame of the clicked transient tab is enabled.
		FRM_TransientTab_ClosingTransient.Enabled = False
		FRM_TransientTab_OpeningTransient.Enabled = True
	End Sub
	
	Private Sub TAB_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_ClosingTransient.Click
		FRM_TransientTab_OpeningTransient.Enabled = False
		FRM_TransientTab_ClosingTransient.Enabled = True
	End Sub
	
	Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
		' CheckedChanged fires both for the option being unchecked and for the one being checked,
		' so one switch reloads the headers twice.
		LoadTransientGridHeaders()
	End Sub
	
	Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
		LoadTransientGridHeaders()
	End Sub
	
	Private Sub OPT_DeltaPressureType_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DeltaPressureType_Head.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		' The empty branch is the load case: while the form is being filled, the custom-list check
		' is skipped.
		If LoadFlag Then
		Else
			ChkCustomVal(CMB_CustomList)
		End If
		' Head loads length units and pressure loads pressure-differential units into the same
		' combo that Transfer_CheckValve_Data reads.
		Load_Length_Units(CMB_DeltaPressureUnits)
		If HighlightOn Then Call ToggleHighlightTwice()
	End Sub
	
	Private Sub OPT_DeltaPressureType_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DeltaPressureType_Pressure.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		If LoadFlag Then
		Else
			ChkCustomVal(CMB_CustomList)
		End If
		Load_PressureDifferential_Units(CMB_DeltaPressureUnits)
		If HighlightOn Then Call ToggleHighlightTwice()
	End Sub
	
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' 0 selects head units and 1 pressure units for the initial pressure combo.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' Excluding cost always disables the cost controls and refreshes the sizing tab with a
        ' count of 0.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        ' Cost controls are enabled only when the cost data type is monetary; any other type keeps
        ' them disabled.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

	''' <summary>
	''' The resistance curve loss model: the curve tabs and the Constants button are shown, the
	''' loss box hidden, and the stored curve drawn. A user change (not a load) checks the
	''' custom list and keeps only a polynomial or XY interpolation fit.
	''' </summary>
	Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
	    If EXE_Mode Then On Error Resume Next
	    ' CheckedChanged also fires on uncheck, so the layout is applied only for the option that
	    ' became checked.
	    If Not OPT_Loss_ResistanceCurve.Checked Then Exit Sub

	    If Not LoadFlag Then
	        ChkCustomVal(CMB_CustomList)
	        If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
	    End If

	    TAB_Curve.Visible = True
	    TAB_Curve_Graph.TabVisible = True
	    LossControlArrangement(Me, 1)
	    DisplaySpecWinCurveData(Me, FormJctObj, 0)

	    With BTN_Constants
	        ' The focus move and flash happen only on a user change, so loading the form leaves
	        ' focus alone.
	        If .Visible And .Enabled And Not LoadFlag Then .Focus() : ButtonFlash(True)
	    End With

	    If HighlightOn = -1 Then Call ToggleHighlightTwice()

	End Sub

	''' <summary>
	''' The valve coefficient layout of the Cv and Kv loss models: the coefficient's caption, the xt, FL,
	''' FD and ID entries shown, and the multiplier headers named for the coefficient.
	''' </summary>
	Private Sub ArrangeCoefficientLayout(ByVal LossCaption As String, ByVal Coefficient As String)
		If EXE_Mode Then On Error Resume Next
		LossControlArrangement(Me, 0)
		
		LBL_Loss.Text = LossCaption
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
		
		' The restricted-area frame is disabled because these models read the restricted area from
		' TXT_xt.
		EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)
		
		'Reset Cv to Null if 0
		If TXT_Loss.Text = "0" Then
			TXT_Loss.Text = ""
		End If
		
		'Case of optimization selected, hide all data except Cv entry
		If IsAutomatedSizingUsedAny() Then
			TAB_Curve.SelectedIndex = 0
			TAB_Curve_Graph.TabVisible = False
			TAB_Parameters.TabVisible = False
		Else
			TAB_Curve.Visible = False
		End If
		
		' The multiplier grid headers are named with the coefficient text.
		' Transfer_CheckValve_Data reads columns 2 to 9 of this grid for these models.
		Call SpecWindowLoadMultiplierHeaders(Me, True, Coefficient, True, False, False, 0)
		
		If TXT_Loss.Enabled And TXT_Loss.Visible Then TXT_Loss.Focus()
		
		Call LoadTransientGridHeaders()
		Call SizeGridGeneric(GRD_Constants, 10, 0, False, False)
		If HighlightOn = -1 Then Call ToggleHighlightTwice()
	End Sub

	Private Sub OPT_Loss_Cv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_Cv.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		' Both LoadFlag tests skip work during load: the custom-list check and the reset of the
		' curve fit to polynomial.
		If LoadFlag Then
		Else
			ChkCustomVal(CMB_CustomList)
		End If
		If LoadFlag Then
		Else
			FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		End If
		
		ArrangeCoefficientLayout("C&v:", "Cv")
	End Sub

	''' <summary>
	''' Kv takes the Cv layout with Kv captions.
	''' </summary>
	Private Sub OPT_Loss_KvConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KvConstant.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		' Exits on uncheck, so only the newly checked model's layout is applied.
		If Not OPT_Loss_KvConstant.Checked Then Exit Sub
		If Not LoadFlag Then
			ChkCustomVal(CMB_CustomList)
			FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		End If
		
		ArrangeCoefficientLayout("K&v:", "Kv")
	End Sub
	
	''' <summary>
	''' Constant K: the Cv entries (xt, FL, FD, ID) are hidden and the restricted area frame is
	''' enabled again.
	''' </summary>
	Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		' Exits on uncheck, like the Kv handler.
		If Not OPT_Loss_KConstant.Checked Then Exit Sub
		If Not LoadFlag Then
			ChkCustomVal(CMB_CustomList)
			FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		End If
		
		LossControlArrangement(Me, 0)
		
		LBL_Loss.Text = "&K:"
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
		
		' The restricted-area frame is enabled again because this model reads TXT_RestrictedArea
		' with its units.
		EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)
		
		If IsAutomatedSizingUsedAny() Then
			TAB_Curve.SelectedIndex = 0
			TAB_Curve_Graph.TabVisible = False
			TAB_Parameters.TabVisible = False
		Else
			TAB_Curve.Visible = False
		End If
		
		' The multiplier headers are named "K". Transfer_CheckValve_Data reads only columns 2 to 5
		' for this model.
		Call SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
		
		If TXT_Loss.Enabled And TXT_Loss.Visible Then TXT_Loss.Focus()
		
		Call LoadTransientGridHeaders()
		Call SizeGridGeneric(GRD_Constants, 10, 0, False, False)
		If HighlightOn = -1 Then Call ToggleHighlightTwice()
	End Sub
End Class
