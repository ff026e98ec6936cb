' Loads a pressure-known junction into its specification dialog and writes the user's entries back
' to the model. SetupFormBeforeLoad creates a temporary junction object FormJctObj and calls
' New_JctLoad. New_JctLoad copies JctObj(CurrentJctIndex) into FormJctObj, or only the defaults
' held in entry 0 when CurrentJctIndex is 0, fills the combos, sets FillGrid to -1 and calls
' Load_PressureJctData to put every stored value into the controls. OK and Jump both go through
' UnloadJctData, which moves the controls into FormJctObj and copies it back over
' JctObj(CurrentJctIndex). LoadFlag stays True while the form is being filled, so handlers that
' check it ignore changes made by the load code. Highlighting is switched by sending F2 to the
' KeyDown handler.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Partial Friend Class PressureJctForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform
	
	''' <summary>
	''' Fills every control from FormJctObj.JPresKnown. The pipe grid is rebuilt only when FillGrid
	''' is -1. A value that carries units is shown only when its stored units exist and the units
	''' combo accepts them, so an empty box means no usable value.
	''' </summary>
	Private Sub Load_PressureJctData()
		
		' In EXE_Mode a failing step is skipped, so one bad stored value does not stop the
		' remaining controls from loading.
		If EXE_Mode Then On Error Resume Next
		
		Dim NRows As Integer
		Dim Index, OutIndex As Integer
		Dim idx As Integer
		Dim Value As Boolean
		
		SetupJctName(Me)
		' Row 0 is the heading row, so the grid's data rows number Rows - 1.
		If GRD_PipeData.Rows > 1 Then NRows = GRD_PipeData.Rows - 1
		ColOnFocus = 0
		RowOnFocus = 0
		' With 3 connected pipes the grid gets Rows = 4. With no pipes it still gets one blank
		' data row (Rows = 2), so row 1 always exists for SizeGrid's hiding test.
		If FillGrid = -1 Then
			'Clear
			GRD_PipeData.Rows = 1
			If CurrentJctIndex > 0 Then
				'set up grid of connected pipes
				NRows = FormJctObj.NumberOfPipes
				If NRows >= 1 Then
					GRD_PipeData.Rows = NRows + 1
				Else
					GRD_PipeData.Rows = 2
				End If
			Else
				' For the default junction, a single data row holds the "All" placeholder that is
				' written further down.
				NRows = 1
				GRD_PipeData.Rows = NRows + 1
			End If
		End If
		
		' The snapshot of the custom type data is taken only when the junction has a custom name;
		' otherwise it stays empty.
		OriginalCustomData = ""
		If Not EmptyString(FormJctObj.CustomName) Then
			SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JPresKnown.BuildJctTypeData(True)
		End If
		
		With FormJctObj.JPresKnown
			If Not EmptyString(.FluidName) Then
				' Change_ComboBox_ListIndex returns True only when the requested entry could be
				' selected. Below, each value is written only on True, so a number never appears
				' beside units other than its own.
				Value = Change_ComboBox_ListIndex(CMB_Fluid, .FluidName, False, False, False)

			End If
			TXT_Pressure.Text = ""
			If UnitsExist(.PressureUnits) = True Then
				Value = Change_ComboBox_ListIndex(CMB_PressureUnits, .PressureUnits, False, False, False)
				If Value = True Then TXT_Pressure.Text = ToSTR(.Pressure)
			End If
			TXT_Temperature.Text = ""
			' Temperature is offered only when heat transfer is modeled; otherwise the box is left
			' empty.
			If IsHeatTransferModeled = True Then
				If UnitsExist(.TemperatureUnits) = True Then
					Value = Change_ComboBox_ListIndex(CMB_TemperatureUnits, .TemperatureUnits, False, False, False)
					If Value = True Then TXT_Temperature.Text = ToSTR(.Temperature)
				End If
			End If
			If .BalanceEnergy = True Then
				CHK_BalanceEnergy.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				CHK_BalanceEnergy.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			If .BalanceConcentration = True Then
				CHK_BalanceConcentration.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				CHK_BalanceConcentration.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			TXT_CdA.Text = ""
			If UnitsExist(.RestrictedAreaUnits) = True Then
				Value = Change_ComboBox_ListIndex(CMB_CdAUnits, .RestrictedAreaUnits, False, False, False)
				If Value = True Then TXT_CdA.Text = ToSTR(.RestrictedArea)
			End If
			
			' Stagnation 0 selects stagnation and 1 selects static. Any other code leaves both
			' options as they were.
			Select Case .Stagnation
				Case 0
					OPT_Stagnation_Stagnation.Checked = True
				Case 1
					OPT_Stagnation_Static.Checked = True
			End Select
			
			'load transient data
			LoadTransientGridHeaders()
			
			' The two transient tables (0 and 1) are loaded by identical code into different
			' grids. Grid row n holds data point n, and row 0 is the heading.
			For idx = 0 To 1
				Select Case idx 
					Case 0
						' The grid's row count is taken from the point count before any point is
						' written, so rows 1 to NumDataPoints exist to receive them.
						ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .Item(idx).NumDataPoints, 1)
						With .Item(idx)
							For Index = 1 To .NumDataPoints
								If ParameterData.PreferredUnits(24) = .XUnits Then
									GRD_TransientData_FirstTransient.set_TextMatrix(Index, 1, ToSTR(.XValue(Index)))
								Else
									' Times stored in units other than the preferred time units
									' are converted for display. For example, a conversion factor
									' of 60 shows a stored 2 as 120.
									GRD_TransientData_FirstTransient.set_TextMatrix(Index, 1, FormatStandard(.XValue(Index) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True))
								End If
								' A pressure value not above the special output flag value is
								' shown as an empty cell. Only larger values are displayed.
								If .YValue(Index, 1) > GetSpecialOutputFlags(0, True) Then
									GRD_TransientData_FirstTransient.set_TextMatrix(Index, 2, ToSTR(.YValue(Index, 1)))
								Else
									GRD_TransientData_FirstTransient.set_TextMatrix(Index, 2, "")
								End If
							Next Index
						End With
						SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(idx))
					Case 1
						ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .Item(idx).NumDataPoints, 1)
						With .Item(idx)
							For Index = 1 To .NumDataPoints
								If ParameterData.PreferredUnits(24) = .XUnits Then
									GRD_TransientData_SecondTransient.set_TextMatrix(Index, 1, ToSTR(.XValue(Index)))
								Else
									GRD_TransientData_SecondTransient.set_TextMatrix(Index, 1, FormatStandard(.XValue(Index) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True))
								End If
								If .YValue(Index, 1) > GetSpecialOutputFlags(0, True) Then
									GRD_TransientData_SecondTransient.set_TextMatrix(Index, 2, ToSTR(.YValue(Index, 1)))
								Else
									GRD_TransientData_SecondTransient.set_TextMatrix(Index, 2, "")
								End If
							Next Index
						End With
						SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(idx))
				End Select
			Next idx 
			
			' Negative option codes are raised to 0 in the working copy, so the first option of
			' each group is selected instead of none.
			If .PctDependentValues < 0 Then .PctDependentValues = 0
			If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
			If .AbsoluteTime < 0 Then .AbsoluteTime = 0
			
			ClearOptions(FRM_TransientData)
			ClearOptions(FRM_ApplyTransient)
			ClearOptions(FRM_Event)
			
			' PctDependentValues 0 selects absolute pressures and 1 selects relative (percent)
			' values. TransferTransientData stores the same codes.
			Select Case .PctDependentValues
				Case 0
					OPT_AbsoluteTransient_Absolute.Checked = True
				Case 1
					OPT_AbsoluteTransient_Relative.Checked = True
			End Select
			
			' AbsoluteTime 0 to 3 selects time, single event, dual cyclic or dual sequential
			' start. The event code below also reads its size as the number of events in use.
			Select Case .AbsoluteTime
				Case 0
					OPT_StartTransient_Time.Checked = True
				Case 1
					OPT_StartTransient_Single.Checked = True
				Case 2
					OPT_StartTransient_DualCyclic.Checked = True
				Case 3
					OPT_StartTransient_DualSequential.Checked = True
			End Select
			
			'Load Events
			For idx = 0 To 1
				' The first event is loaded only when AbsoluteTime is at least 1, and the second
				' only when it is at least 2. This matches what TransferTransientData saves.
				Select Case idx
					Case 0
						If .AbsoluteTime >= 1 Then
							LoadEventsinCombo(CMB_EventParameter_FirstEvent)
							' A negative EventParameter means no event parameter was stored, so
							' the event combos are left as they are.
							If .EventParameter(idx) >= 0 Then
								' Each combo is searched for its stored value. A result of -1
								' leaves that combo's selection unchanged.
								Index = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(idx))
								If Index >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = Index
								Index = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(idx))
								If Index >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = Index
								Value = Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(idx), False, False, False)
								If Value = True Then TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(idx))
								Index = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(idx))
								If Index >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = Index
								Index = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(idx))
								If Index >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = Index
								Index = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(idx))
								If Index >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = Index
								Index = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(idx))
								If Index >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = Index
							End If
						End If
					Case 1
						If .AbsoluteTime >= 2 Then
							LoadEventsinCombo(CMB_EventParameter_SecondEvent)
							If .EventParameter(idx) >= 0 Then
								Index = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(idx))
								If Index >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = Index
								Index = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(idx))
								If Index >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = Index
								Value = Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(idx), False, False, False)
								If Value = True Then TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(idx))
								Index = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(idx))
								If Index >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = Index
								Index = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(idx))
								If Index >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = Index
								Index = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(idx))
								If Index >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = Index
								Index = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(idx))
								If Index >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = Index
							End If
						End If
				End Select
			Next idx 
			ClearOptions(FRM_Sizing)
			' OptimizeFlag codes 0, 2 and 3 map to the three sizing options. Code 3 (include all)
			' drops back to cost report only when automated sizing is not used anywhere. Code 1
			' selects nothing.
			Select Case .OptimizeFlag
				Case 0
					OPT_IncludeCost_DoNotInclude.Checked = True
				Case 2
					OPT_IncludeCost_CostReportOnly.Checked = True
				Case 3
					If IsAutomatedSizingUsedAny = True Then
						OPT_IncludeCost_All.Checked = True
					Else
						OPT_IncludeCost_CostReportOnly.Checked = True
					End If
			End Select
			FillJctCostInfo(LST_CostsInfo, FormJctObj)

		End With
		
		'Connecting pipes data
		'============================================
		If FillGrid = -1 Then
			' The default junction used in global edit gets one placeholder row: all pipes,
			' direction "In", both K factors zero.
			If CurrentJctIndex = 0 Then
				'Default junction(s)
				With GRD_PipeData
					.set_TextMatrix(1, 0, "All")
					.set_TextMatrix(1, 1, "In")
					.set_TextMatrix(1, 2, "0")
					.set_TextMatrix(1, 3, "0")
				End With
			Else
				With GRD_PipeData
					For Index = 1 To (.Rows - 1)
						' The sign of PipeNumber gives the direction. PipeNumber -7, for example,
						' shows pipe 7 marked "Out", and RowData holds the unsigned 7.
						.set_RowData(Index, System.Math.Abs(FormJctObj.PipeNumber(Index)))
						.set_TextMatrix(Index, 0, ToSTR(System.Math.Abs(FormJctObj.PipeNumber(Index))))
						If FormJctObj.PipeNumber(Index) > 0 Then
							.set_TextMatrix(Index, 1, "In")
						Else
							.set_TextMatrix(Index, 1, "Out")
						End If
						' A result of 0 means the pipe number matched no pipe, so both K factors
						' are shown as zero. K factors that are not positive are also shown as
						' "0".
						OutIndex = PipeIndexFromTag(FormJctObj.PipeNumber(Index))
						If OutIndex = 0 Then
							.set_TextMatrix(Index, 2, "0")
							.set_TextMatrix(Index, 3, "0")
							' This also writes "0" into whichever grid cell is current.
							GRD_PipeData.Text = "0"
						Else
							If FormJctObj.JPresKnown.K_In(Index) > 0 Then
								.set_TextMatrix(Index, 2, ToSTR(FormJctObj.JPresKnown.K_In(Index)))
							Else
								.set_TextMatrix(Index, 2, "0")
							End If
							If FormJctObj.JPresKnown.K_Out(Index) > 0 Then
								.set_TextMatrix(Index, 3, ToSTR(FormJctObj.JPresKnown.K_Out(Index)))
							Else
								.set_TextMatrix(Index, 3, "0")
							End If
						End If
					Next Index
					.set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
				End With
			End If
			
			' SizeGrid switches on the vertical scroll bar when there are more than 4 rows.
			SizeGrid(NRows)
		End If
		
		With FormJctObj
			' SaveDAIDs is sized to the alert count and filled from element 1. Element 0 is left
			' unused.
			NumSaveDAIDs = .NumDesignAlerts
			ReDim SaveDAIDs(NumSaveDAIDs)
			For Index = 1 To .NumDesignAlerts
				SaveDAIDs(Index) = FormJctObj(Index)
			Next Index
			'Fill the checked list boxes
			DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
			' Only alerts of version 2 or later are ticked. Each is matched by its set ID against
			' the list's item data, and IDs not found in the list are passed over.
			For Index = 1 To .NumDesignAlerts
				If .DesignAlertVersion(Index) >= 2 Then
					idx = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(Index))
					If idx >= 0 Then LST_DesignAlerts.SetItemChecked(idx, True)
				End If
			Next Index
		End With
		
		'Load the other common Junction tabs
		LoadCommonJctData(Me)
		
		' The tab markers are refreshed last, once every control holds its loaded value.
		CheckTransientOnTab()
		CheckOptionalDataOnTab()
		CheckDesignAlertsOnTab()
		
	End Sub
	
	''' <summary>
	''' Fills the unit and fluid combos. It must run before Load_PressureJctData, which selects
	''' entries in them by name.
	''' </summary>
	Private Sub LoadUnits()
		If EXE_Mode Then On Error Resume Next
		Load_Pressure_Units(CMB_PressureUnits)
		Load_Temperature_Units(CMB_TemperatureUnits)
		Load_Area_Units(CMB_CdAUnits)
		Load_ProjectFluids(CMB_Fluid)
	End Sub
	
	''' <summary>
	''' Resets the cancel flag and any pending jump targets. It then creates the empty working
	''' object before New_JctLoad copies the junction into it.
	''' </summary>
	Public Sub SetupFormBeforeLoad()
		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Call SetFormObj()
		Call SetTabIconImages()
		TAB_Specs.ImageList = TabIcons
		Call ArrangeForm()
		Call New_JctLoad()
	End Sub

	Private Sub SetFormObj()
		' A fresh working object is created on every load and flagged as temporary. It is typed as
		' a pressure-known junction before any data is copied in.
		FormJctObj = New CJctCommon
		FormJctObj.ThisIsATempObj = True
		FormJctObj.InitializeJctType(JunctionTypeEnum.PRESSURE_KNOWN)
	End Sub

	Private Sub PressureJctForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
		' Double-clicking the form acts like pressing F2, switching the highlighting.
		PressureJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub

	''' <summary>
	''' Sets LoadFlag for the duration of the load; it is cleared near the end. This keeps change
	''' handlers that check the flag from acting on values set by the load itself.
	''' </summary>
	Private Sub New_JctLoad()
		If EXE_Mode Then On Error Resume Next
		Dim Index As Integer
		Dim ISource_Renamed As Integer
		
		'Junction objects assumed to be empty at this point
		BTN_Cancel.Enabled = True
		LoadFlag = True
		Popup = 0 'no popup menu active
		
		' Index 0 is the default junction. A custom junction review copies the whole default
		' object. Other uses copy only its icon, and global edit also adds a placeholder pipe 0 to
		' both the default and the working object.
		If CurrentJctIndex = 0 Then
			SetGlblEdt()
			If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
				FormJctObj.CopyMeFrom(JctObj(0), 1)
			Else
				With FormJctObj
					.IconIndex = JctObj(0).IconIndex
					.IconRotation = JctObj(0).IconRotation
				End With
				If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
					JctObj(0).AddPipe(0, 0, False)
					FormJctObj.AddPipe(0, 0, False)
				End If
			End If
		Else
			' The stored junction's connected pipes are set before the junction is copied into the
			' working object.
			ISource_Renamed = JctObj(CurrentJctIndex).SetConnectedPipes(True)
			FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
			TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
			FormJctObj.JctIndex = CurrentJctIndex

			' The negated index is stored here; junction 5, for example, gives -5.
			FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
		End If
		
		GRD_PipeData.Cols = 4
		' The concentration box is enabled only in the heat-transfer branch. Without heat transfer
		' it keeps whatever state it had.
		If IsHeatTransferModeled = False Then
			CHK_BalanceEnergy.Enabled = False
		Else
			CHK_BalanceEnergy.Enabled = True
			CHK_BalanceConcentration.Enabled = True
		End If
		
		LoadUnits()
		LoadCustomData(CMB_CustomList, 4)
		LoadJctsIntoCombo(CMB_SameAs, 4, False, FormJctObj.Number, False, False, True, False)

		'For parent scenarios, add this junction's parent data to the combo
		Index = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
		' A positive index means the active scenario has a parent entry for this junction. It is
		' inserted at the top with that index as its value, and the selection is then cleared so
		' nothing is applied until the user picks it.
		If Index > 0 Then
			CMB_SameAs.AFTListInsert(0, "Parent Junction Data", Index)
			CMB_SameAs.SelectedIndex = -1
		End If
		
		' Forces Load_PressureJctData to rebuild the pipe grid.
		FillGrid = -1
		Load_PressureJctData()
		' Focus starts in column 1 of the first pipe row, or in the heading row when the junction
		' has no pipes.
		GRD_PipeData.Col = 1
		If FormJctObj.NumberOfPipes > 0 Then
			GRD_PipeData.Row = 1
		Else
			GRD_PipeData.Row = 0
		End If
		
		' Review modes and read-only scenarios get the read-only layout. Otherwise only the
		' no-jump mode changes anything, and it disables Jump.
		If (FormUsage = specwinUsageEnum.specwinUsageDataReview) Or (FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
			SetupReadOnly()
		Else
			If ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
				SetupReadOnly()
			Else
				If FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then BTN_Jump.Enabled = False
			End If
		End If
		
		LoadFlag = False
		CloseFormFlag = False
		' The F2 sent next inverts HighlightOn. The state actually applied is therefore the
		' opposite of what CheckHighlight returns, and the text box colors are set to match that
		' state.
		HighlightOn = CheckHighlight()
		PressureJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		' An elevation still empty after loading is filled from the last elevation entered.
		If Len(TXT_Elevation.Text) = 0 Then
			SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)

		End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' While Popup is -1 the selection change is ignored. Columns 2 and 3 (the K factors) enable
	''' the button and label it for K factors. Other columns disable it, apart from the elevation
	''' label given to column 4.
	''' </summary>
	Private Sub GRD_PipeData_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.SelChange
		If EXE_Mode Then On Error Resume Next
		If Popup = -1 Then Exit Sub
		Select Case GRD_PipeData.Col
			Case 2, 3
				BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
				BTN_MakePipesSame.Enabled = True
			Case 4
				BTN_MakePipesSame.Text = "Ma&ke All Pipes Same Elevation"
				BTN_MakePipesSame.Enabled = True
			Case Else
				BTN_MakePipesSame.Enabled = False
		End Select
	End Sub
	
	''' <summary>
	''' Used for the default junction. With no single junction behind the form, there is no number
	''' to enter and nowhere to jump from.
	''' </summary>
	Private Sub SetGlblEdt()
		'Disable the form elements that can't be edited during a global edit
		
		TXT_JctNumber.Text = "" 'No ID number can be entered
		TXT_JctNumber.Enabled = False
		LBL_JctNumber.Enabled = False
		BTN_Jump.Enabled = False
	End Sub
	
	''' <summary>
	''' Formats the pipe grid after its cells are filled. Columns 0 and 1 (pipe and direction) are
	''' made read-only. Row 1 is hidden when its pipe cell is empty or "0", while the "All"
	''' placeholder stays visible. More than 4 rows (NRows = 5, say) turn on the vertical scroll
	''' bar.
	''' </summary>
	Private Sub SizeGrid(ByVal NRows As Integer)
		If EXE_Mode Then On Error Resume Next
		Dim Index As Integer
		With GRD_PipeData
			For Index = 0 To .Cols - 1
				.set_FixedAlignment(Index, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
				If Index >= .FixedCols Then
					.set_ColAlignment(Index, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
				End If
				If Index < 2 Then .ColumnCollection(Index).AllowEditing = False
			Next Index
			
			If Len(.get_TextMatrix(1, 0)) = 0 Or .get_TextMatrix(1, 0) = "0" Then
				.set_RowHidden(1, True)
			Else
				.set_RowHidden(1, False)
			End If
			
			.set_TextMatrix(0, 0, "Pipe")
			.set_TextMatrix(0, 1, "Dir.")
			.set_TextMatrix(0, 2, "K - Flow" & Chr(13) & Chr(10) & "into pipe")
			.set_TextMatrix(0, 3, "K - Flow" & Chr(13) & Chr(10) & "out of pipe")
			' Headings are written before the auto-sizing so the two-line K headings are measured
			' too.
			.AutoSizeCols(0, 0, .Rows - 1, .Cols - 1, 0, AutoSizeFlags.None)
			.AutoSizeRows(0, 0, .Rows - 1, .Cols - 1, 0, AutoSizeFlags.None)
			
			If NRows > 4 Then
				.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
			Else
				.ScrollBars = System.Windows.Forms.ScrollBars.None
			End If
		End With
	End Sub
	
	''' <summary>
	''' F2 is sent twice, and only when loading has finished.
	''' </summary>
    ''' <summary>
    ''' F2 toggles the highlighting of the inputs the junction needs; F5 (with Ctrl and/or Shift)
    ''' jumps to the next or previous junction, F1 opens help; Ctrl+K does nothing here.
    ''' </summary>
    Private Sub PressureJctForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim InvColor As System.Drawing.Color

        If EXE_Mode Then On Error Resume Next

        Select Case KeyCode

            Case System.Windows.Forms.Keys.F2
                ' HighlightOn flips between 0 and -1 (False and True).
                HighlightOn = Not HighlightOn
                ' When the new state differs from the stored highlight option, the main window's
                ' highlight menu handler is called.
                If HighlightOn <> ParameterData.Highlight Then
                    Call FORMMDI.MNU_OptionsHighlight(True)
                End If

                ' Only the elevation and pressure boxes are recolored.
                If HighlightOn = True Then
                    InvColor = GetHighlightColor()
                Else
                    InvColor = System.Drawing.SystemColors.Window
                End If
                TXT_Elevation.BackColor = InvColor
                TXT_Pressure.BackColor = InvColor
            Case Else
                If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
                    Exit Sub
                End If
                ' F5 jumps only when there is more than one junction and jumping is allowed. Ctrl
                ' passes the negated index and Shift passes True to FindNextJct. The jump goes
                ' through BTN_Jump_Click, which first commits the current entries.
                If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                    Select Case eventArgs.Modifiers
                        Case System.Windows.Forms.Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                        Case System.Windows.Forms.Keys.Shift
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                        Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                        Case Else
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                    End Select
                    Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
                    Call BTN_Help_Click(BTN_Help, New System.EventArgs())
                End If

        End Select

    End Sub

	''' <summary>
	''' Column headings and row numbers of the two transient grids: time in the preferred time
	''' units and the pressure, either in the pressure units chosen or as a percent of steady
	''' state.
	''' </summary>
	Private Sub LoadTransientGridHeaders()
		Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Dim I As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		For Each Grid In New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic() {GRD_TransientData_FirstTransient, GRD_TransientData_SecondTransient}
			' Each grid's row limit is reset before formatting. Row numbers are then written into
			' column 0 for every row the grid has.
			CommonControls.SetGridMaxRows(Grid, 1)
			With Grid
				.Cols = 3
				.RowHeight(0) = 30
				.TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
				.TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(TIME_UNITS) & ")"
				' The pressure heading follows the option checked in FRM_TransientData at the time
				' of the call. Option 0 shows the current pressure units; otherwise the column is
				' percent of steady state.
				If CommonControls.GetOption(FRM_TransientData, -1) = 0 Then
					.TextMatrix(0, 2) = "Pressure" & vbCrLf & "(" & CMB_PressureUnits.Text & ")"
				Else
					.TextMatrix(0, 2) = "% Pressure of" & vbCrLf & "Steady State"
				End If
				For I = 1 To .Rows - 1
					.TextMatrix(I, 0) = ToSTR(I)
				Next I
				.FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
				.FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
				.FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
				.ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
				.ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
				.ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
			End With
			SizeGridGenericTopBottomRowsOnly(Grid, 10, 0)
		Next Grid
		
	End Sub
	
	''' <summary>
	''' Takes the grid of transient Index (0 first, 1 second) into the junction and shows it in
	''' the quick graph.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)
		' Index 0 selects the first grid and any other value the second. The table is cleared and
		' refilled from the grid.
		Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		
		If EXE_Mode Then On Error Resume Next
		
		If Index = 0 Then
			Grid = GRD_TransientData_FirstTransient
		Else
			Grid = GRD_TransientData_SecondTransient
		End If
		
		FormJctObj.JPresKnown.ClearAllTransientData(Index, False)
		Call FormJctObj.JPresKnown.TransientData(Index).TransferDataFromGrid(Grid, 1, 1, 1, 0)
		With FormJctObj.JPresKnown.TransientData(Index)
			If .NumDataPoints > 0 Then
				' XUnits and YUnits(1) take the full heading text of columns 1 and 2. The graph is
				' shown only when the grid held at least one point.
				.XUnits = Grid.TextMatrix(0, 1)
				.YUnits(1) = Grid.TextMatrix(0, 2)
				CommonControls.DisplayQuickGraphData(Me, FormJctObj.JPresKnown.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Marks the Optional tab (image 4) when the design factor differs from 1; otherwise the tab
	''' shows no image.
	''' </summary>
	Private Sub CheckOptionalDataOnTab()
		' Errors are skipped in every mode, so non-numeric text in the design factor box cannot
		' raise an error here.
		On Error Resume Next
		With TAB_Optional
			.Text = Trim(TAB_Optional.Text)
			If Len(TXT_DesignFactorJct.Text) > 0 AndAlso CSng(TXT_DesignFactorJct.Text) <> 1 Then
				.ImageIndex = 4
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	''' <summary>
	''' Data review and read-only scenarios: OK is hidden, Cancel becomes Close, jumping is off
	''' and the read-only label takes OK's place.
	''' </summary>
	Private Sub SetupReadOnly()
		BTN_OK.Visible = False
		BTN_Cancel.Text = "Close"
		BTN_Jump.Enabled = False
		With LBL_ReadOnly
			.Left = BTN_OK.Left
			.Top = BTN_OK.Top
			.Visible = True
		End With
	End Sub
	
	''' <summary>
	''' Checks the junction number, asks for confirmation in normal usage, then takes the form's
	''' entries into FormJctObj and commits them to JctObj(CurrentJctIndex). A False return means
	''' nothing was committed and the dialog stays open.
	''' </summary>
	Private Function UnloadJctData() As Boolean
		' For the default junction (index 0) the number check is skipped and the entries are
		' committed to JctObj(0).
		Dim CheckFlag As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		If CurrentJctIndex > 0 Then
			' An emptied number box is refilled with the stored number rather than checked.
			' Otherwise ChkJctNum sets CheckFlag when the number is rejected.
			If Len(TXT_JctNumber.Text) = 0 Then TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number) Else Call ChkJctNum(Me, CheckFlag)
			If CheckFlag Then Return False
		End If
		
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			If UserCancelCheck(False) Then Return False
		End If
		
		Call Transfer_PressureJct_Data()
		JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)
		' The final specification transfer runs only in normal usage, after the copy back.
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then DoFinalJctSpecXfer(CurrentJctIndex)
		
		Return True
	End Function
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		If EXE_Mode Then On Error Resume Next
		' When UnloadJctData returns False, the dialog stays open with the user's entries intact.
		If Not UnloadJctData() Then Exit Sub
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		' Cancel copies nothing into JctObj. Entries committed by an earlier jump remain.
		Cancelled = True
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	''' <summary>
	''' The Periodic Pressure box sits on the caption of the periodic frame: checked, the frame's
	''' frequency, amplitude and chopped sine entries take input; unchecked, they are locked.
	''' </summary>
	Private Sub CHK_Periodic_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Periodic.CheckStateChanged
		FRM_Periodic.Enabled = (CHK_Periodic.CheckState = System.Windows.Forms.CheckState.Checked)
	End Sub
	
	''' <summary>
	''' A custom junction picked from the database list is loaded into the form; "(None)" or no
	''' selection loads nothing.
	''' </summary>
	Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
		Dim CustomIndex As Integer
		
		If EXE_Mode Then On Error Resume Next
		' Exits on "(None)", on no selection, and while loading, so a selection made by the load
		' code does not load a custom junction again.
		If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
		If LoadFlag Then Exit Sub
		
		' LoadFlag is cleared here when the name is not found, and by LoadDataFromCustomObj
		' otherwise.
		LoadFlag = True
		CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)
		If CustomIndex <= 0 Then
			MsgBox("Could not find specified custom junction type in user database.", MsgBoxStyle.Information, AFTAppName)
			LoadFlag = False
			Exit Sub
		End If
		Call LoadDataFromCustomObj(CustomIndex)
	End Sub
	
	''' <summary>
	''' Public entry that loads the given custom junction into the form, as in a custom junction
	''' review.
	''' </summary>
	Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
		If EXE_Mode Then On Error Resume Next
		Call LoadDataFromCustomObj(CustomIndex)
	End Sub
	
	''' <summary>
	''' The custom junction's type data replace the form's, and the form is loaded from them; the
	''' snapshot of the custom data is taken before the form's sizing and transient entries are
	''' read back.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
		If EXE_Mode Then On Error Resume Next
		
		LoadFlag = True
		With CustomJctObj(CustomIndex)
			' SetUpCustomData and UnloadCustomData surround every use of the custom object's data.
			Call .SetUpCustomData(0, "")
			Call FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
			OriginalCustomData = FormJctObj.JPresKnown.BuildJctTypeData(True)
			FormJctObj.CustomName = .CustomName
			' These two calls read the form's sizing and transient entries into the working object
			' after the custom type data have replaced its own. The reload below then shows those
			' entries again.
			Call TransferOptimizationData()
			Call TransferTransientData()
			Call .UnloadCustomData()
		End With
		Call Load_PressureJctData()
		LoadFlag = False
		
		' Two F2 presses cancel each other, leaving HighlightOn unchanged but recoloring the boxes
		' after the reload. They are sent only after LoadFlag is cleared, as ToggleHighlightTwice
		' requires.
		If HighlightOn Then ToggleHighlightTwice()
	End Sub
	
	''' <summary>
	''' Does nothing while loading. Otherwise the highlight state ends where it started, with the
	''' colors applied again.
	''' </summary>
	Private Sub ToggleHighlightTwice()
		If LoadFlag = False Then
			PressureJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
			PressureJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		End If
	End Sub
	Private Sub TransferOptimizationData()
		'Stores the sizing option from the form in the junction data (the options' Tags 0, 1 and 2
		'store 0, 2 and 3, as Load_PressureJctData reads them back)
		
		If EXE_Mode Then On Error Resume Next
		
		With FormJctObj.JPresKnown
			' Any other option index, such as none selected, leaves OptimizeFlag unchanged.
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
	
	''' <summary>
	''' Moves the transient tab into FormJctObj.JPresKnown. When XTSEnabled is off nothing is moved,
	''' and the stored transient data stay as they are.
	''' </summary>
	Private Sub TransferTransientData()
		
		Dim TransT As String
		Dim tmp As CRawDataSet
		Dim I As Integer
		
		If Not XTSEnabled Then Exit Sub
		
		With FormJctObj.JPresKnown
			
			For I = 0 To 1
				' Each table is cleared and then refilled from its grid. Its repeat flag is True
				' for a checked or indeterminate box.
				.ClearAllTransientData(I, False)
				
				tmp = .TransientData(I)
				Select Case I
					Case 0
						tmp.TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
						.RepeatTransient(I) = (CHK_RepeatTransient_FirstTransient.CheckState <> CheckState.Unchecked)
					Case 1
						tmp.TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
						.RepeatTransient(I) = (CHK_RepeatTransient_SecondTransient.CheckState <> CheckState.Unchecked)
				End Select
			Next I
			
			' Option indices, as Load_PressureJctData reads them back. AbsoluteTime also counts
			' the events: 1 stores the first event only, 2 or more stores both.
			.PctDependentValues = GetOption(FRM_TransientData, 0)
			.AbsoluteTime = GetOption(FRM_Event, 0)
			
			' Absolute values take the junction's stored pressure units when those exist,
			' otherwise the units shown in the combo. Relative values are marked "Percent".
			If .PctDependentValues = 0 Then 'in pressures
				If UnitsExist(.PressureUnits) Then
					TransT = .PressureUnits
				Else
					TransT = CMB_PressureUnits.Text
				End If
				.TransientData(0).YUnits(1) = TransT
				.TransientData(1).YUnits(1) = TransT
			Else ' percent of steady state
				.TransientData(0).YUnits(1) = "Percent"
				.TransientData(1).YUnits(1) = "Percent"
			End If
			
			For I = 0 To 1
				If I = 0 Then
					' Event settings are saved only for events the start option uses, mirroring
					' the load. An empty value box stores 0 with units "None". A location or
					' object combo with no selection keeps the previously stored value.
					If .AbsoluteTime >= 1 Then
						.EventParameter(I) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
						.EventOperator(I) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
						If Len(TXT_EventValue_FirstEvent.Text) > 0 Then
							.EventValue(I) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
							.EventValueUnits(I) = Trim(CMB_EventValueUnits_FirstEvent.Text)
						Else
							.EventValue(I) = 0.0#
							.EventValueUnits(I) = "None"
						End If
						If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then .EventFirstLocation(I) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
						If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then .EventFirstObject(I) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
						If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then .EventSecondLocation(I) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
						If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then .EventSecondObject(I) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
					End If
				Else
					If .AbsoluteTime >= 2 Then
						.EventParameter(I) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
						.EventOperator(I) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
						If Len(TXT_EventValue_SecondEvent.Text) > 0 Then
							.EventValue(I) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
							.EventValueUnits(I) = Trim(CMB_EventValueUnits_SecondEvent.Text)
						Else
							.EventValue(I) = 0.0#
							.EventValueUnits(I) = "None"
						End If
						If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then .EventFirstLocation(I) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
						If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then .EventFirstObject(I) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
						If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then .EventSecondLocation(I) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
						If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then .EventSecondObject(I) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
					End If
				End If
			Next I
			
			'Check for transient consistency if not in the global editor
			If mvarFormUsage <> specwinUsageEnum.specwinUsageGlobalEdit Then
				' Outside global edit, a special transient condition is reset to 0 when both
				' tables are empty.
				If .TransientSpecialCondition > 0 Then
					If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
						.TransientSpecialCondition = 0
					End If
				End If
			End If
			
		End With
		
	End Sub
	
	''' <summary>
	''' Names on the pressure and temperature labels the kind of property the junction holds:
	''' stagnation or static, as the Pressure Specification option is set.
	''' </summary>
	Private Sub SetStaticPropMessage()
		If OPT_Stagnation_Static.Checked Then
			LBL_Pressure.Text = "Static Pressu&re:"
			LBL_Temperature.Text = "Static Temperat&ure:"
		Else
			LBL_Pressure.Text = "Stagnation Pressu&re:"
			LBL_Temperature.Text = "Stagnation Temperat&ure:"
		End If
	End Sub
	
	Private Sub UpdateStatusList()
		
		If EXE_Mode Then On Error Resume Next
		
		' Moves the controls into the working object and lists what is still undefined. JctObj is
		' not touched until UnloadJctData.
		Call Transfer_PressureJct_Data()
		Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)
		
	End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		' The help topics have no page of this window's own: the help file opens at its contents.
		HelpSource.AFTHelp(HelpSource.HelpEnum.CurrentHelpID).OpenHelpFile()
	End Sub
	
	''' <summary>
	''' Commits the current junction first. If that fails, any pending jump targets are cleared and
	''' the form stays.
	''' </summary>
	Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
		
		Dim F As New FindFrm
		Dim tempIndex As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		If Not UnloadJctData() Then
			JumpToJctIndex = 0
			JumpToPipeIndex = 0
			Exit Sub
		End If
		
		tempIndex = CurrentJctIndex
		' With no preset target the find dialog is shown. Preset targets from F5 or elsewhere are
		' placed on F without showing it, so F.DialogResult is not Cancel in that case.
		If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
			Call F.ShowJump(Me)
			F.ShowDialog(Me)
		ElseIf JumpToPipeIndex > 0 Then
			F.JumpToPipeIndex = JumpToPipeIndex
			F.JumpToJctIndex = 0
		ElseIf JumpToJctIndex > 0 Then
			F.JumpToPipeIndex = 0
			F.JumpToJctIndex = JumpToJctIndex
		End If
		
		' On cancel or a jump to the same junction the form stays. Cancel is disabled because the
		' entries have already been committed above.
		If F.DialogResult = System.Windows.Forms.DialogResult.Cancel Or F.JumpToJctIndex = tempIndex Then
			BTN_Cancel.Enabled = False
			JumpToPipeIndex = 0
			JumpToJctIndex = 0
		ElseIf F.JumpToJctIndex > 0 Then
			' A junction of the same type is loaded into this form through a fresh working object.
			' A different type closes the form with OK and leaves the target in JumpToJctIndex for
			' the caller.
			If JctObj(F.JumpToJctIndex).JctType = JctObj(tempIndex).JctType Then
				FormJctObj = New CJctCommon
				FormJctObj.ThisIsATempObj = True
				FormJctObj.InitializeJctType(JctObj(tempIndex).JctType)
				CurrentJctIndex = F.JumpToJctIndex
				FORMInput.JumpToJctIndex = CurrentJctIndex
				Call SelectObjectGraphics(CurrentJctIndex, False)
				Call New_JctLoad()
				JumpToPipeIndex = 0 : JumpToJctIndex = 0
			Else
				JumpToJctIndex = F.JumpToJctIndex
				JumpToPipeIndex = F.JumpToPipeIndex
				FORMInput.JumpToJctIndex = JumpToJctIndex
				Call SelectObjectGraphics(JumpToJctIndex, False)
				Me.DialogResult = System.Windows.Forms.DialogResult.OK
				Me.Close()
			End If
		Else
			JumpToJctIndex = F.JumpToJctIndex
			JumpToPipeIndex = F.JumpToPipeIndex
			FORMInput.JumpToPipeIndex = JumpToPipeIndex
			' Pipes are passed to SelectObjectGraphics as negated indexes; pipe 3, for example,
			' gives -3.
			Call SelectObjectGraphics(-JumpToPipeIndex, False)
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Me.Close()
		End If
		F.Dispose()
		
	End Sub
End Class
