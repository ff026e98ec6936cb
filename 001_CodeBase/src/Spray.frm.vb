' Edits one spray or sparger junction. New_JctLoad copies either the selected junction or the
' index-0 global-edit prototype into FormJctObj and fills the form's controls. Transfer_Spray_Data
' later writes the controls back into FormJctObj and FormJctObj.JSpray, calling
' TransferOptimizationData and TransferTransientData along the way. LoadFlag is raised for the
' whole load so that handlers such as ToggleHighlightTwice and the flash timer do nothing until
' the form is populated. Option Compare Text makes string tests such as "0" and "None"
' case-insensitive.
Option Compare Text

Partial Friend Class SprayForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm, iSpecWinCurveData, iCommonJunctionTransientform
	
	''' <summary>
	''' Fills the five unit combo boxes; New_JctLoad calls it before Load_SprayData so the lists
	''' exist when junction data is shown.
	''' </summary>
	Private Sub Load_Units()
		Load_Area_Units(CMB_FlowAreaUnits)
		Load_Temperature_Units(CMB_InitialTemperatureUnits)
		Load_Temperature_Units(CMB_BackTemperatureUnits)
		Load_Pressure_Units(CMB_BackPressureUnits)
		Load_Area_Units(CMB_RestrictedAreaUnits)
	End Sub
	
	''' <summary>
	''' Loads the form, in this order: set LoadFlag, copy the junction data, fill the lists and
	''' combos, load spray data, apply read-only or jump limits, position the grid cursor, then
	''' clear LoadFlag and refresh highlighting.
	''' </summary>
	Private Sub New_JctLoad()
		Dim TempJctObj As CJctCommon
		Dim ProtoLength As Integer
		
		'pretty much copied from spec sheet
		If EXE_Mode Then
			' In EXE_Mode a failing statement is skipped and the routine carries on with the next
			' one.
			On Error Resume Next
		End If
		'Enable the cancel button
		BTN_Cancel.Enabled = True
		'Set the flag so no processing is done
		LoadFlag = True
		'Set the popup flag
		Popup = 0
		' An index of 0 marks a global edit, which has no single junction number of its own.
		If CurrentJctIndex = 0 Then ' If the current junction is a global edit
			SetGlblEdt()
			If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
				FormJctObj.CopyMeFrom(JctObj(0), 1)
			Else
				' TempJctObj is only a second reference to FormJctObj, so only the icon index and
				' rotation are copied from the prototype; setting it to Nothing drops the alias,
				' not the form object.
				TempJctObj = FormJctObj
				TempJctObj.IconIndex = JctObj(0).IconIndex
				TempJctObj.IconRotation = JctObj(0).IconRotation
				TempJctObj = Nothing
				If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
					' In a global edit, both the prototype and the form copy get the same
					' AddPipe(0, 0, False) call.
					JctObj(0).AddPipe(0, 0, False)
					FormJctObj.AddPipe(0, 0, False)
				End If
			End If
		Else
			' Connected pipes are refreshed on the stored junction before it is copied into
			' FormJctObj with mode 1.
			ProtoLength = JctObj(CurrentJctIndex).SetConnectedPipes(True)
			FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
			TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
			FormJctObj.JctIndex = CurrentJctIndex
			' The parent index is stored negated, so editing junction 5 stores -5.
			FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
		End If
		' Four columns: pipe, direction, and the two K values whose headers SizeGrid writes.
		GRD_PipeData.Cols = 4
		Load_Units()
		LoadCustomData(CMB_CustomList, 16)
		LoadJctsIntoCombo(CMB_SameAs, 16, False, FormJctObj.Number, False, False, True, False)
		' set parent box in same as combo
		Dim ParentFrmIdx As Integer
		' When the scenario manager reports a parent (a result above 0), a "Parent Junction Data"
		' entry carrying that index is put at the top of the Same As combo, and the selection is
		' cleared so the new entry is not chosen.
		ParentFrmIdx = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
		If ParentFrmIdx > 0 Then
			CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ParentFrmIdx)
			CMB_SameAs.SelectedIndex = -1
		End If
		
		FillGrid = -1 ' keep pipe grid from being loaded on pipe load
		Load_SprayData()
		' Data review, custom junction review and read-only scenarios all lock the form;
		' NormalNoJump only disables the Jump button.
		If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
			SetupReadOnly()
		ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then 
			SetupReadOnly()
		ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then 
			BTN_Jump.Enabled = False
		End If
		
		TAB_Curve.SelectedIndex = 0
		
		GRD_PipeData.Col = 1
		' The cursor goes to the first pipe row when pipes exist, otherwise to the header row.
		If FormJctObj.NumberOfPipes > 0 Then
			GRD_PipeData.Row = 1
		Else
			GRD_PipeData.Row = 0
		End If
		TXT_JctNumber.SelectionStart = 0
		TXT_JctNumber.SelectionLength = Len(TXT_JctNumber.Text)
        ' LoadFlag is cleared only after every control is filled; the F2 key event below then goes
        ' through the form's KeyDown handler with HighlightOn already recomputed.
        LoadFlag = False
        CloseFormFlag = False
        HighlightOn = CheckHighlight()
        SprayForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        ' An empty elevation box is filled from the last elevation entered.
        If Len(TXT_Elevation.Text) = 0 Then
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If
        Cursor.Current = Cursors.Default
	End Sub
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		' Any selection is cleared at once while the list has items, so the list cannot keep a
		' selected entry.
		With LST_Undefined
			If .AFTList.Count > 0 Then
				.SelectedIndex = -1
			End If
		End With
	End Sub
	
	''' <summary>
	''' A global edit has no single junction number, so the number box and its label are blanked or
	''' disabled, and Jump is turned off.
	''' </summary>
	Private Sub SetGlblEdt()
		TXT_JctNumber.Text = ""
		TXT_JctNumber.Enabled = False
		LBL_JctNumber.Enabled = False
		BTN_Jump.Enabled = False
	End Sub
	
	''' <summary>
	''' NRows affects only the scroll bars: more than 4 rows gives a vertical bar, otherwise none.
	''' </summary>
	Private Sub SizeGrid(ByVal NRows As Integer)
		Dim Index As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		'This subroutine sets up the size of the GRD_PipeData control to local standards
        With GRD_PipeData
            For Index = 0 To .Cols - 1
                .set_FixedAlignment(Index, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                If Index >= .FixedCols Then .set_ColAlignment(Index, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                ' Columns 0 and 1 (pipe and direction) are read-only; only the two K columns can
                ' be edited.
                If Index < 2 Then
                    .ColumnCollection(Index).AllowEditing = False
                End If
            Next Index


            ' Row 1 is hidden when its first cell is empty or "0".
            If Len(.get_TextMatrix(1, 0)) = 0 Or .get_TextMatrix(1, 0) = "0" Then
                .set_RowHidden(1, True)
            Else
                .set_RowHidden(1, False)
            End If
            .set_TextMatrix(0, 0, "Pipe")
            .set_TextMatrix(0, 1, "Dir.")
            .set_TextMatrix(0, 2, "K - Flow" & vbCrLf & "into pipe")

            .set_TextMatrix(0, 3, "K - Flow" & vbCrLf & "out of pipe")

            ' Columns and rows are auto-sized after the headers are written, so the two-line K
            ' headers fit.
            .AutoSizeCols(0, 0, .Rows - 1, .Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)
            .AutoSizeRows(0, 0, .Rows - 1, .Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)
            If NRows > 4 Then
                .ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            Else
                .ScrollBars = System.Windows.Forms.ScrollBars.None
            End If
        End With
	End Sub
	
	''' <summary>
	''' Sends two F2 key events through the form's KeyDown handler; does nothing while LoadFlag is
	''' set.
	''' </summary>
	Private Sub ToggleHighlightTwice()
		
		If LoadFlag = True Then Exit Sub
		SprayForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        SprayForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub
	
	''' <summary>
	''' Writes the form back into FormJctObj: common data first, then the spray fields,
	''' optimization, transient data, raw-data link, custom-name check and design alerts, in that
	''' order.
	''' </summary>
	Private Sub Transfer_Spray_Data()
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim Temp As String
		Dim TransientNumType As datasourceEnum
		Dim TransientCounter As Integer
		Dim DisplayString As String
        
		Dim thisAlert As AFTListItem

        XferCommonJctData(Me)
        
		' transfer labeled data
		With FormJctObj.JSpray
			
			' Putting the cursor at row 1, column 0 makes GRD_PipeData.Text below read the first
			' pipe cell.
			GRD_PipeData.Col = 0
			GRD_PipeData.Row = 1
			.ExitPressureType = 1
			
			' transfer back pressure value, if empty set to 0, do the same for temperature
			If Len(TXT_BackPressure.Text) > 0 Then
				.ExitPressure = CSingle(TXT_BackPressure.Text, False, False)
				.ExitPressureUnits = CMB_BackPressureUnits.Text
			Else
				.ExitPressureUnits = "None"
			End If
			If Len(TXT_BackTemperature.Text) > 0 Then
				.ExitTemperature = CSingle(TXT_BackTemperature.Text, False, False)
				.ExitTemperatureUnits = CMB_BackTemperatureUnits.Text
			Else
				.ExitTemperatureUnits = "None"
			End If
			'K-value section
			.LossType = GetOption(FRM_LossModel, -1) 'losstype
			' Loss type 1 always forces FlowType 0 and PressureType 1, whatever was stored before.
			If .LossType = 1 Then ' if constant loss type, make sure flow and pressure types are set correctly
				.FlowType = 0 ' result is flow
				.PressureType = 1 ' data is pressure drop
			End If
			.LossValue = CSingle(TXT_Loss.Text, False, False)
			'temporarily here
			If GetOption(FRM_Geometry, -1) = 1 Then ' sparger
				.SprayType = 1
				.SpargerHoles = CInteger(TXT_SpargerHoles.Text, False)
			Else
				.SprayType = 0
				.SpargerHoles = -1
			End If
			' Flow area is kept only when it converts to a positive number; zero or negative
			' becomes 0 with "None". Restricted area below is tested by text length instead, so an
			' entered "0" keeps its units.
			If CSingle(TXT_FlowArea.Text, False, False) > 0 Then
				.FlowArea = CSingle(TXT_FlowArea.Text, False, False)
				.FlowAreaUnits = CMB_FlowAreaUnits.Text
			Else
				.FlowArea = 0
				.FlowAreaUnits = "None"
			End If
			If Len(TXT_RestrictedArea.Text) > 0 Then
				.RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
				.RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
			Else
				.RestrictedArea = 0
				.RestrictedAreaUnits = "None"
			End If
			' When the first pipe cell is empty or "0", no K values are transferred.
			If Len(GRD_PipeData.Text) = 0 Or GRD_PipeData.Text = "0" Then
			Else
				' Grid row n fills K_In(n) and K_Out(n); for example, 3 pipes give Rows = 4, so
				' indexes 1 to 3 are filled.
				For TransientCounter = 1 To GRD_PipeData.Rows - 1
					.K_In(TransientCounter) = CSingle(GRD_PipeData.get_TextMatrix(TransientCounter, 2), False, False)
				Next TransientCounter
				
				For TransientCounter = 1 To GRD_PipeData.Rows - 1
					.K_Out(TransientCounter) = CSingle(GRD_PipeData.get_TextMatrix(TransientCounter, 3), False, False)
				Next TransientCounter
			End If
		End With
		
		TransferOptimizationData()
		
		TransferTransientData()
		
		' Pending raw data is applied when an object exists and the overwrite mode is above 0. In
		' mode 3 every reference is updated using the old file name before RawDataFileName is
		' switched to the new RefKey, so this order matters.
		If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
			SetRawData(TempRawDataObj, TempRawDataOverwrite)
			If TempRawDataOverwrite = 3 Then ' apply to all
				RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
			End If
			FormJctObj.RawDataFileName = TempRawDataObj.RefKey
		ElseIf FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And Not EmptyString(FormJctObj.RawDataFileName) Then 
			TempRawDataOverwrite = 4
		End If
		
		' The junction data is rebuilt as a scenario string. Outside custom-edit usage the
		' non-custom fields are removed first. If any remaining field is not null, CustomName is
		' reset to "None".
		If Not EmptyString(FormJctObj.CustomName) Then
			Temp = FormJctObj.JSpray.BuildJctTypeData(True)
			DisplayString = FormJctObj.JSpray.BuildJctTypeScenarioData(3, 2, Temp, 0, 2, OriginalCustomData, 0, 0, TransientNumType, "", -1, 0, 0, 0)
			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
				DisplayString = FormJctObj.JSpray.RemoveNonCustomData(DisplayString)
			End If
			
			If Not AreAllFieldsNull(DisplayString, 1) Then
				FormJctObj.CustomName = "None"
			End If
		End If
		
		With FormJctObj
			' Alerts are cleared and then re-added from the checked items, so unchecked alerts are
			' removed from the junction.
			.ClearAllDesignAlerts()
			For	Each thisAlert In LST_DesignAlerts.CheckedItems
				.AddDesignAlert(thisAlert.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
			Next thisAlert
		End With
		
	End Sub
	
	''' <summary>
	''' Does nothing unless XTSEnabled. Each of the two transients is cleared, then reloaded from
	''' its own grid along with its repeat flag.
	''' </summary>
	Private Sub TransferTransientData()
		Dim TransientNumber As Integer
		Dim STR As String
		
		If Not XTSEnabled Then Exit Sub
		
		With FormJctObj.JSpray
			For TransientNumber = 0 To 1
				.ClearAllTransientData(TransientNumber, False)
				Select Case TransientNumber
					Case 0
                        .TransientData(TransientNumber).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                        .RepeatTransient(TransientNumber) = CBool(CHK_RepeatTransient_FirstTransient.CheckState)

					Case 1
                        .TransientData(TransientNumber).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                        .RepeatTransient(TransientNumber) = CBool(CHK_RepeatTransient_SecondTransient.CheckState)
				End Select
			Next TransientNumber
			' Y units: "Percent" for percent-dependent values. Otherwise, loss type 0 uses the
			' stored flow area units when they are valid, or the combo's units when not; any other
			' loss type uses "None".
			.PctDependentValues = GetOption(FRM_TransientData, 0)
			.AbsoluteTime = GetOption(FRM_Event, 0)
			If .PctDependentValues = 0 Then
				If .LossType = 0 Then ' no options for flow
					If UnitsExist(.FlowAreaUnits) Then
						STR = .FlowAreaUnits
					Else
						STR = CMB_FlowAreaUnits.Text
					End If
					.TransientData(0).YUnits(1) = STR
					.TransientData(1).YUnits(1) = STR
				Else
					.TransientData(0).YUnits(1) = "None"
					.TransientData(1).YUnits(1) = "None"
				End If
			Else
				.TransientData(0).YUnits(1) = "Percent"
				.TransientData(1).YUnits(1) = "Percent"
			End If
			' AbsoluteTime sets how many events are saved: 1 or more saves the first event, 2 or
			' more also saves the second. For transient 1 the test below reduces to AbsoluteTime
			' >= 2, so AbsoluteTime 1 saves only the first event.
			For TransientNumber = 0 To 1
				Select Case TransientNumber
					Case 0
						If .AbsoluteTime >= 1 Then
							.EventParameter(TransientNumber) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
							.EventOperator(TransientNumber) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
							If Len(TXT_EventValue_FirstEvent.Text) > 0 Then
								.EventValue(TransientNumber) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
								.EventValueUnits(TransientNumber) = Trim(CMB_EventValueUnits_FirstEvent.Text)
							Else
								.EventValue(TransientNumber) = 0
								.EventValueUnits(TransientNumber) = "None"
							End If
							' Location and object values are copied only when something is
							' selected; otherwise the stored values stay as they were.
							If (CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0) Then
								.EventFirstLocation(TransientNumber) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
							End If
							If (CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0) Then
								.EventFirstObject(TransientNumber) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
							End If
							If (CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0) Then
								.EventSecondLocation(TransientNumber) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
							End If
							If (CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0) Then
								.EventSecondObject(TransientNumber) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
							End If
						End If
					Case 1
						If TransientNumber = 0 And .AbsoluteTime >= 1 Or TransientNumber = 1 And .AbsoluteTime >= 2 Then
							.EventParameter(TransientNumber) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
							.EventOperator(TransientNumber) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
							If Len(TXT_EventValue_SecondEvent.Text) > 0 Then
								.EventValue(TransientNumber) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
								.EventValueUnits(TransientNumber) = Trim(CMB_EventValueUnits_SecondEvent.Text)
							Else
								.EventValue(TransientNumber) = 0
								.EventValueUnits(TransientNumber) = "None"
							End If
							If (CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0) Then
								.EventFirstLocation(TransientNumber) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
							End If
							If (CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0) Then
								.EventFirstObject(TransientNumber) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
							End If
							If (CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0) Then
								.EventSecondLocation(TransientNumber) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
							End If
							If (CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0) Then
								.EventSecondObject(TransientNumber) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
							End If
						End If
				End Select
			Next TransientNumber
			' Outside global edit, a special condition is reset to 0 when neither transient has
			' any data points.
			Select Case mvarFormUsage
				Case specwinUsageEnum.specwinUsageGlobalEdit
				Case Else
					If .TransientSpecialCondition > 0 Then
						If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
							.TransientSpecialCondition = 0
						End If
					End If
			End Select
			
		End With
	End Sub
	
	''' <summary>
	''' The cost dialog works on JctObj(0). For a specific junction, the prototype is first replaced
	''' by a new object of the same type filled from the form with copy mode 9. On OK the result is
	''' copied back with mode 9 and the cost list is refreshed.
	''' </summary>
	Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
		'this command button allows user to compute the costs based on up to 3 different
		'cost correlations
		
		Dim DialogResult As DialogResult
		Dim CostDialog As CostApplyMgrForm

		If CurrentJctIndex > 0 Then
			'change global jctobject
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
		End If
		
		CostDialog = New CostApplyMgrForm
		CostDialog.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
		DialogResult = CostDialog.ShowDialog(Me)
		
		If DialogResult = System.Windows.Forms.DialogResult.OK Then
			FormJctObj.CopyMeFrom(JctObj(0), 9)
			FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End If
		CostDialog.Dispose()

    End Sub
	
	
	
	''' <summary>
	''' Hides the constant-loss and geometry controls and forces the spray-nozzle option. It then
	''' shows the curve tab and constants button and draws the curve data.
	''' </summary>
	Private Sub VariableLossControlArrangement()
		'This routine handles all aspects of the form setup for the
		' variable equipment (spray nozzle sparger) loss model
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		'Special labels
		LBL_Loss.Visible = False
		LBL_FlowArea.Visible = False
		TXT_Loss.Visible = False
		TXT_FlowArea.Visible = False
		CMB_FlowAreaUnits.Visible = False
		TXT_SpargerHoles.Visible = False
		LBL_Sparger.Visible = False
		FRM_Geometry.Visible = False
		OPT_Geometry_SprayNozzle.Checked = True
		LBL_Loss.Enabled = False
		TXT_Loss.Enabled = False
		BTN_Constants.Enabled = True
		
		'Add constant button
		TAB_Curve.Visible = True
		BTN_Constants.Visible = True
		
		DisplaySpecWinCurveData(Me, FormJctObj, 0)
	End Sub
	
	''' <summary>
	''' The tab shows icon 3 when any alert is checked, counting a check change that is still
	''' pending through ChangingItem.
	''' </summary>
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		
		With TAB_DesignAlerts
			.Text = Trim(TAB_DesignAlerts.Text)
			If NumChecked > 0 Then
				.ImageIndex = 3 ' specalert
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	''' <summary>
	''' While the spec window is opening, the handler only pumps messages and exits. Otherwise, loss
	''' model 3 reloads the transient headers, the last tab refreshes the status list, and then
	''' every tab icon is updated.
	''' </summary>
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

		DisableTabs(TAB_Specs)
		
		If FORMWorkspace.OpeningSpecWindow Then Application.DoEvents() : Exit Sub
		
		'Check the transient data tab
		If GetOption(FRM_LossModel, -1) = 3 Then LoadTransientGridHeaders()

		If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then
			UpdateStatusList()
		End If
		CheckTransientOnTab()
		CheckOptionalDataOnTab()
		CheckDesignAlertsOnTab()
	End Sub
	
	Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        ' The typed value is converted and stored directly on the junction, and Update Graph is
        ' enabled.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
		BTN_UpdateGraph.Enabled = True
	End Sub
	
	Private Sub GRD_PipeData_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PipeData.KeyDownEdit
		
	End Sub
	
	''' <summary>
	''' Constraints are replaced only when automated sizing is used. Sizing options 0, 1 and 2 map
	''' to OptimizeFlag 0, 2 and 3; any other option leaves the flag unchanged.
	''' </summary>
	Private Sub TransferOptimizationData()
		Dim thisItem As AFTListItem
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		With FormJctObj.JSpray
			
			If IsAutomatedSizingUsedAny Then
				.ClearConstraints()
				
				For	Each thisItem In LST_Constraints.CheckedItems
					.AddConstraint(thisItem.Name)
				Next thisItem
			End If
			
			Select Case GetOption(FRM_Sizing, -1)
				Case 0 'no optimization
					.OptimizeFlag = 0
				Case 1 'calculate diameter
					.OptimizeFlag = 2
				Case 2 'find optimum diameter
					.OptimizeFlag = 3
			End Select
		End With
	End Sub
	
	Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
		Dim ConstraintsChecked As Integer
		Dim Ctr As Integer
		Dim OptimizeDia As GeneralJunctionOptimizationForm
		Dim ConstraintNames(1) As String
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		OptimizeDia = New GeneralJunctionOptimizationForm
		OptimizeDia.ShowDialog(Me)
		OptimizeDia.Dispose()
		
		'save constraint names
		With LST_Constraints 'don't want them lost
			' Checked names are saved into a 1-based array before the list is reloaded; for
			' example, two checked items fill ConstraintNames(1) and (2). Names still present
			' after the reload are checked again.
			ConstraintsChecked = 0
			For Ctr = 0 To .AFTList.Count - 1
				If .GetItemChecked(Ctr) Then
					ConstraintsChecked = ConstraintsChecked + 1
					'now dim constraintnames and fill with list item
					ReDim Preserve ConstraintNames(ConstraintsChecked)
					ConstraintNames(ConstraintsChecked) = LST_Constraints.AFTList(Ctr).Name 'Item - Name
				End If
			Next Ctr
		End With
		
		JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
		
		' The select-all, select-none and invert buttons are enabled only when the reloaded list
		' has items.
		BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
		BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
		BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
		
		'restore constraint settings
		If ConstraintsChecked > 0 Then
			For Ctr = 1 To ConstraintsChecked
				If ItemIsInList(LST_Constraints, ConstraintNames(Ctr)) Then
					SelectItemInList(LST_Constraints, ConstraintNames(Ctr), 0, True)
				End If
			Next Ctr
		End If
	End Sub
	
	Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
		Dim SizeSum As OptSummaryForm
		SizeSum = New OptSummaryForm
		SizeSum.ShowDialog(Me)
	End Sub
	
	''' <summary>
	''' Each switch from Control to FlashColor counts as one flash. With NumFlashes 3, ticks 1 to 5
	''' alternate the color, and tick 6 resets the count, stops the timer and restores Control.
	''' Ticks while the button is hidden or disabled, or while LoadFlag is set, do nothing.
	''' </summary>
	Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
		
		With BTN_Constants
			If .Visible And .Enabled Then
				If Not LoadFlag Then
					If ButtonFlashCount < GeneralPref.NumFlashes Then
						If .BackColor.Equals(SystemColors.Control) Then
							ButtonFlashCount = ButtonFlashCount + 1
							.BackColor = FlashColor
						Else
							.BackColor = SystemColors.Control
						End If
					Else
						ButtonFlashCount = 0
						TIM_ButtonFlash.Enabled = False
						.BackColor = SystemColors.Control
					End If
				End If
			End If
		End With
	End Sub
End Class
