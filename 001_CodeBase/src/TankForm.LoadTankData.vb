Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command
#If UseDevX Then
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.Spreadsheet
#End If
Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iCommonJunctionTransientform

	''' <summary>
	''' Fills the form from FormJctObj, so FormJctObj must already hold the copied junction.
	''' CurrentJctIndex = 0 means global edit, where the pipe grid shows a single "All" row instead
	''' of real pipes.
	''' </summary>
	Private Sub Load_TankData()
		Dim RowNum, ColNum, Point As Integer
        Dim NumberOfPipes As Integer
		Dim PipeIndex As Integer

		Dim OrigListIndex As Boolean

		' In EXE mode a failing field is skipped and the rest of the form still loads.
		If EXE_Mode Then On Error Resume Next
		'Clear out anything that might have been there before
		GRD_TransientData_FirstTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
		GRD_TransientData_SecondTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
		SetupJctName(Me)

		'Clear out all of the junction specific properties
		TXT_LiquidElevation.Text = ""
		TXT_SurfacePressure.Text = ""
		CHK_UpdateDensity.CheckState = System.Windows.Forms.CheckState.Unchecked
		TXT_LiquidTemperature.Text = ""
		TXT_LiquidDensity.Text = ""
		TXT_TankArea.Text = ""
		TXT_TankBottom.Text = ""
		TXT_TankHeight.Text = ""
		GRD_TankVolume.Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)
		TXT_Polytropic.Text = ""
		CHK_MaxPressure.CheckState = System.Windows.Forms.CheckState.Unchecked
		CHK_MinPressure.CheckState = System.Windows.Forms.CheckState.Unchecked

		'Clear out the grid (never shrink it)
		If GRD_PipeData.Rows > 1 Then NumberOfPipes = GRD_PipeData.Rows - 1
		ColOnFocus = 0
		RowOnFocus = 0

		If FillGrid = True Then
			With GRD_PipeData
				' Dropping to the header row first discards any earlier pipe rows before the grid
				' is resized. With no pipes, one blank row is kept so the grid still has a data
				' row.
				.Rows = 1
				.Cols = 4
				If CurrentJctIndex > 0 Then
					NumberOfPipes = FormJctObj.NumberOfPipes
					If NumberOfPipes >= 1 Then
						'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Rows. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						.Rows = NumberOfPipes + 1
					Else
						'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Rows. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						.Rows = 2
					End If
				Else
					NumberOfPipes = 1
					'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Rows. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					.Rows = NumberOfPipes + 1
				End If
			End With
		End If
		OriginalCustomData = ""
		'Load custom and already set values if any.
		If EmptyString(FormJctObj.CustomName) = False Then
            SetCustomCombo(Me)
            ' Snapshot of the custom-type data. It stays empty when the junction has no custom
            ' name.
            OriginalCustomData = FormJctObj.JTank.BuildJctTypeData(True)
		End If

		'Start with the common junction data
		With FormJctObj
			' The value is shown only when the call returns True, so a number is never displayed
			' against the wrong units. The same pattern is used for pressure, temperature and
			' event values below.
			OrigListIndex = Change_ComboBox_ListIndex(CMB_ElevationUnits, .ElevationUnits, False, False, False)
			If OrigListIndex = True Then TXT_Elevation.Text = ToSTR(.Elevation)
			'Change the label on the elevation to indicate that this option is suing the distance to centerline instead of elevation
			If SystemData.AccelerationSource = 1 Then
				FRM_Elevation.Text = FRM_Elevation.Text & " (Distance to Centerline)"
			End If
		End With

		'Load in the data which is specific to this junction type
		With FormJctObj.JTank
			'Load the tank specific information
			TXT_TankPressure.Text = ""
			OrigListIndex = Change_ComboBox_ListIndex(CMB_TankPressureUnits, .SurfacePressureUnits, False, False, False)
			If OrigListIndex = True Then
				TXT_TankPressure.Text = ToSTR(.SurfacePressure)
			End If

			TXT_TankTemperature.Text = ""
			OrigListIndex = Change_ComboBox_ListIndex(CMB_TankTemperatureUnits, .TemperatureUnits, False, False, False)
			If OrigListIndex = True Then
				TXT_TankTemperature.Text = ToSTR(.Temperature)
			End If

			If EmptyString(.FluidName) Then
			Else
				OrigListIndex = Change_ComboBox_ListIndex(CMB_TankFluid, .FluidName, False, False, False)
			End If

			' Only -1 checks the box. Any other value, including other nonzero values, leaves it
			' unchecked.
			If .BalanceEnergy = -1 Then
				CHK_BalanceTankEnergy.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				CHK_BalanceTankEnergy.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If

			If .BalanceConcentration = -1 Then
				CHK_BalanceTankConcentration.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				CHK_BalanceTankConcentration.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If

			' Options are cleared first, so an OptimizeFlag of 1 or any other unlisted value
			' leaves no option selected. Flag 3 falls back to cost report only when no automated
			' sizing is in use.
			ClearOptions(FRM_Sizing)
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

            FillJctCostInfo(LST_CostsInfo, FormJctObj)

		End With

		'Load up all of the connected pipe IDs
		If FillGrid = True Then
			If CurrentJctIndex = 0 Then
                With GRD_PipeData
                    .set_TextMatrix(1, 0, "All")
                    .set_TextMatrix(1, 1, "In")
                End With
                Point = 1
			Else
				With GRD_PipeData

                    For Point = 1 To NumberOfPipes
                        ' The sign of PipeNumber carries the flow direction: positive is In,
                        ' negative is Out. The grid row data and text hold the absolute pipe
                        ' number.
                        .set_RowData(Point, System.Math.Abs(FormJctObj.PipeNumber(Point)))
                        .set_TextMatrix(Point, 0, ToSTR(System.Math.Abs(FormJctObj.PipeNumber(Point))))
                        If FormJctObj.PipeNumber(Point) > 0 Then
                            .set_TextMatrix(Point, 1, "In")
                        Else
                            .set_TextMatrix(Point, 1, "Out")
                        End If

                        PipeIndex = PipeIndexFromTag(FormJctObj.PipeNumber(Point))

                        'IF the returned pipe index is pointing to nothing then set the values to 0 and skip forward
                        If PipeIndex = 0 Then
                            .Col = 2
                            .set_TextMatrix(Point, 2, "0")
                            .set_TextMatrix(Point, 3, "0")
                        Else
                            'Set the pipe index to this row in the grid
                            .Row = Point
                            ' Zero and negative K values are both shown as "0".
                            If FormJctObj.JTank.K_In(Point) > 0 Then
                                .set_TextMatrix(Point, 2, ToSTR(FormJctObj.JTank.K_In(Point)))
                            Else
                                .set_TextMatrix(Point, 2, "0")
                            End If
                            If FormJctObj.JTank.K_Out(Point) > 0 Then
                                .set_TextMatrix(Point, 3, ToSTR(FormJctObj.JTank.K_Out(Point)))
                            Else
                                .set_TextMatrix(Point, 3, "0")
                            End If

                        End If
                    Next Point
                    .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)

				End With
			End If
			SizeGrid(NumberOfPipes)
		End If

		'Load up the optional data display flags
		With FormJctObj
			' 1 = number, 2 = name, 3 = both. Any other value leaves the check boxes as they were.
			If .ShowNameNum = 1 Then
				CHK_DisplayNumber.Checked = True
				CHK_DisplayName.Checked = False
			ElseIf .ShowNameNum = 2 Then
				CHK_DisplayNumber.Checked = False
				CHK_DisplayName.Checked = True
			ElseIf .ShowNameNum = 3 Then
				CHK_DisplayNumber.Checked = True
				CHK_DisplayName.Checked = True
			End If

			' Each entry pairs the display text with the stored ImageSize value, and the combo is
			' selected by that value, not by position. A negative ImageSize means the default icon
			' size.
			With cCMB_IconSize
				.BindStart()
				.AFTListAdd("200%", 4)
				.AFTListAdd("150%", 5)
				.AFTListAdd("100%", 0)
				.AFTListAdd("75%", 1)
				.AFTListAdd("50%", 2)
				.AFTListAdd("25%", 3)
				.BindEnd()
			End With

			If .ImageSize < 0 Then
				CHK_DefaultIconSize.Checked = True
			Else
				CHK_DefaultIconSize.Checked = False
				LBL_IconSize.Enabled = True
				CMB_IconSize.Enabled = True
				CMB_IconSize.SelectedIndex = CMB_IconSize.AFTListGetIndex(CInt(.ImageSize))

			End If

			' Junction types 11 and 19 do not load a design factor here.
			If (.JctType <> 11) And (.JctType <> 19) Then
				TXT_DesignFactorJct.Text = ToSTR(.DesignFactor)
			End If

			'UPGRADE_ISSUE: TextBox property TXT_Notes.Text was particularized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
			TXT_Notes.Text = AddNotesCRLF(.Notes, "", True)
			CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
		End With

		'Load up the transient information
		If XTSEnabled = True Then
			' A stored transient model that is not in the list falls back to the first entry.
			If CMB_TransientModel.AFTList.Count Then
				PipeIndex = CMB_TransientModel.AFTListGetIndex(FormJctObj.JTank.TransientModel)
				If PipeIndex < 0 Then
					CMB_TransientModel.SelectedIndex = 0
				Else
					CMB_TransientModel.SelectedIndex = PipeIndex
				End If
			End If
			' Index 0 fills the first transient grid and index 1 the second. The two branches
			' differ only in the controls they use.
			For ColNum = 0 To 1
				Select Case ColNum
					Case 0
						'Change the number of rows in the grid control
						ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, FormJctObj.JTank.TransientData(ColNum).NumDataPoints, 1)
						'Fill up the grid with X, Y and YMax values
						With FormJctObj.JTank.TransientData(ColNum)
							For RowNum = 1 To .NumDataPoints
								'Fill up the X grid column
								If ParameterData.PreferredUnits(24) = .XUnits Then
									GRD_TransientData_FirstTransient.set_TextMatrix(RowNum, 1, ToSTR(.XValue(RowNum)))
								Else
									GRD_TransientData_FirstTransient.set_TextMatrix(RowNum, 1, FormatStandard(.XValue(RowNum) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True))
								End If
								'Fill up the y grid column
								If .YValue(RowNum, 1) > GetSpecialOutputFlags(0, True) Then
									GRD_TransientData_FirstTransient.set_TextMatrix(RowNum, 2, ToSTR(.YValue(RowNum, 1)))
								Else
									GRD_TransientData_FirstTransient.set_TextMatrix(RowNum, 2, "")
								End If
							Next RowNum
						End With
						SetCheckBox(CHK_RepeatTransient_FirstTransient, FormJctObj.JTank.RepeatTransient(ColNum))
					Case 1
						'Change the number of rows in the grid control
						ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, FormJctObj.JTank.TransientData(ColNum).NumDataPoints, 1)
						'Fill up the grid with X, Y and YMax values
						With FormJctObj.JTank.TransientData(ColNum)
							For RowNum = 1 To .NumDataPoints
								'Fill up the X grid column
								If ParameterData.PreferredUnits(24) = .XUnits Then
									GRD_TransientData_SecondTransient.set_TextMatrix(RowNum, 1, ToSTR(.XValue(RowNum)))
								Else
									GRD_TransientData_SecondTransient.set_TextMatrix(RowNum, 1, FormatStandard(.XValue(RowNum) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True))
								End If
								'Fill up the y grid column
								If .YValue(RowNum, 1) > GetSpecialOutputFlags(0, True) Then
									GRD_TransientData_SecondTransient.set_TextMatrix(RowNum, 2, ToSTR(.YValue(RowNum, 1)))
								Else
									GRD_TransientData_SecondTransient.set_TextMatrix(RowNum, 2, "")
								End If
							Next RowNum
						End With
						SetCheckBox(CHK_RepeatTransient_SecondTransient, FormJctObj.JTank.RepeatTransient(ColNum))
				End Select
			Next ColNum

			'Load the options for handling the transient
			With FormJctObj.JTank
				'Ensure some things are set appropriately - old protection
				If .PctDependentValues < 0 Then .PctDependentValues = 0
				If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
				If .AbsoluteTime < 0 Then .AbsoluteTime = 0

				ClearOptions(FRM_TransientData)
				ClearOptions(FRM_ApplyTransient)
				ClearOptions(FRM_Event)

				' Values outside the listed cases leave the option group cleared.
				Select Case .PctDependentValues
					Case 0
						OPT_AbsoluteTransient_Absolute.Checked = True
					Case 1
						OPT_AbsoluteTransient_Relative.Checked = True
				End Select

				Select Case .TransientSpecialCondition
					Case 0
						OPT_ApplyTransient_None.Checked = True
					Case 1
						OPT_ApplyTransient_Ignore.Checked = True
				End Select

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

				For ColNum = 0 To 1
					Select Case ColNum

						Case 0
							' AbsoluteTime 1 uses only the first event, while 2 and 3 use both.
							' The second event therefore loads only when AbsoluteTime >= 2.
							If .AbsoluteTime >= 1 Then
                                LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                                ' A negative event parameter means no event is defined, and the
                                ' combos keep their defaults. Each stored value is applied only if
                                ' it is found in its combo.
                                If .EventParameter(ColNum) >= 0 Then
                                    PipeIndex = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = PipeIndex
                                    PipeIndex = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = PipeIndex
                                    If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(ColNum), False, False, False) Then
                                        TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(ColNum))
                                    End If
                                    PipeIndex = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = PipeIndex
                                    PipeIndex = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = PipeIndex
                                    PipeIndex = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = PipeIndex
                                    PipeIndex = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = PipeIndex
                                End If
                            End If
						Case 1
							If .AbsoluteTime >= 2 Then
                                LoadEventsinCombo(CMB_EventParameter_SecondEvent)

                                If .EventParameter(ColNum) >= 0 Then
                                    PipeIndex = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = PipeIndex
                                    PipeIndex = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = PipeIndex
                                    If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(ColNum), False, False, False) Then
                                        TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(ColNum))
                                    End If
                                    PipeIndex = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = PipeIndex
                                    PipeIndex = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = PipeIndex
                                    PipeIndex = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = PipeIndex
                                    PipeIndex = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(ColNum))
                                    If PipeIndex >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = PipeIndex
                                End If
                            End If
					End Select

				Next ColNum

			End With
		End If

		With FormJctObj
			NumSaveDAIDs = .NumDesignAlerts
			' Bounds 0..N are created, but only entries 1..N are filled.
			ReDim SaveDAIDs(NumSaveDAIDs)

			For Point = 1 To .NumDesignAlerts
				SaveDAIDs(Point) = CInt(.DesignAlertSetID(Point))
			Next Point


            ' The list must be filled before items are checked, because checking looks items up by
            ' their item data.
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 26, True)

			For Point = 1 To .NumDesignAlerts
				' Only alerts of version 2 or later are re-checked in the list. All alerts are
				' still recorded in SaveDAIDs above.
				If .DesignAlertVersion(Point) >= 2 Then
					PipeIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, CInt(.DesignAlertSetID(Point)))
					If PipeIndex >= 0 Then
						LST_DesignAlerts.SetItemChecked(PipeIndex, True)
					End If
				End If
			Next Point
		End With

        LoadCommonJctData(Me)
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
	End Sub

    Private Sub LoadUnits()
        Load_Length_Units(CMB_ElevationUnits)
        Load_Pressure_Units(CMB_TankPressureUnits)
        Load_Temperature_Units(CMB_TankTemperatureUnits)
        Load_ProjectFluids(CMB_TankFluid)
    End Sub

	''' <summary>
	''' Prepares the form for one junction, or for the global template when CurrentJctIndex = 0, and
	''' then loads its data. It does nothing until the form is shown.
	''' </summary>
	Private Sub New_JctLoad()

        Dim PipeIndex As Integer
        Dim ScenarioIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If Me.isShown = False Then Exit Sub
        BTN_Cancel.Enabled = True
        ' Stays True until after the grid selection handler below, so every control change made
        ' during loading goes unflagged.
        LoadFlag = True 'Set loadflag to true so that the data changes are not flagged
        Popup = 0 'Update the form before popping up another form (ex. the custom junctions form)

		'Initialize the grid column mode
		If CurrentJctIndex = 0 Then
			'Load up the default data
			SetGlblEdt() ' Set the global edit junction pointers

			'UPGRADE_WARNING: Couldn't resolve default property of object FormUsage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
				'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				FormJctObj.CopyMeFrom(JctObj(0), 1)
			Else
				'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				With FormJctObj
					.IconIndex = JctObj(0).IconIndex
					.IconRotation = JctObj(0).IconRotation
				End With


				'UPGRADE_WARNING: Couldn't resolve default property of object FormUsage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
					' In global edit, both the template and the form copy get a pipe entry
					' numbered 0.
					JctObj(0).AddPipe(0, 0, False)
					FormJctObj.AddPipe(0, 0, False)
				End If
			End If
		Else
			' The connected pipes are set on the stored junction before it is copied, so the copy
			' carries the current pipe list.
			PipeIndex = JctObj(CurrentJctIndex).SetConnectedPipes(True)
			'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
			'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj.Number. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TXT_JctNumber.Text = ToSTR(FormJctObj.Number)

			'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj.JctIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			FormJctObj.JctIndex = CurrentJctIndex
			'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj.SpecificJunctionType.ParentJctIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
		End If

		GRD_PipeData.Cols = 4

		CHK_BalanceTankEnergy.Enabled = True
		CHK_BalanceTankConcentration.Enabled = True


		LoadUnits()
        Load_ProjectFluids(CMB_TankFluid)
		
		'Add any defined custom junctions
        LoadCustomData(CMB_CustomList, 2)

		'Load up the same as combo box
		'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj.SpecificJunctionType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        LoadJctsIntoCombo(CMB_SameAs, 2, False, FormJctObj.Number, False, False, True, False)

		' In global edit this looks up the parent of junction 0. When a parent exists, its entry
		' is inserted at the top of the combo, and the selection is cleared so the insert does not
		' pick it.
		ScenarioIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
		If ScenarioIndex > 0 Then
			CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ScenarioIndex)
			'UPGRADE_WARNING: Couldn't resolve default property of object CMB_SameAs.ListIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			CMB_SameAs.SelectedIndex = -1
		End If

		' Makes Load_TankData rebuild the pipe grid from the junction.
		FillGrid = True
		' Must run after the unit, fluid, custom and same-as combos are filled, because the loader
		' selects entries by value.
		Load_TankData()

		'UPGRADE_WARNING: Couldn't resolve default property of object FormUsage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If (FormUsage = specwinUsageEnum.specwinUsageDataReview) Or (FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
			' Read-only is applied after loading, so the fields are already populated when they
			' are locked.
			SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
            'UPGRADE_WARNING: Couldn't resolve default property of object FormUsage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
		End If
		GRD_PipeData.Col = 1
		'UPGRADE_WARNING: Couldn't resolve default property of object FormJctObj.NumberOfPipes. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If FormJctObj.NumberOfPipes > 0 Then
			GRD_PipeData.Row = 1
		Else
			GRD_PipeData.Row = 0
		End If
		' Called directly to sync the dependent controls with the row chosen above while LoadFlag
		' is still True.
		GRD_PipeData_SelChange(GRD_PipeData, New System.EventArgs())
		LoadFlag = False
		CloseFormFlag = False

		'Set whether or not we should highlight missing values
		HighlightOn = CheckHighlight()

		'Load the next button
		'UPGRADE_WARNING: Couldn't resolve default property of object FormUsage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Call TankForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

		'Load the last defined units, elevation, and condition
		If Len(TXT_Elevation.Text) = 0 Then
            ' Falls back to the last used elevation only when the junction supplied none.
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		'UPGRADE_WARNING: Couldn't resolve default property of object CMB_SameAs.ListIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		CMB_SameAs.SelectedIndex = -1

	End Sub

	''UPGRADE_WARNING: Event LST_Undefined.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		' The list is display only, so any selection is cleared as soon as it is made.
		If LST_Undefined.AFTList.Count > 0 Then LST_Undefined.SelectedIndex = -1

	End Sub

	''' <summary>
	''' Maps an inlet rounding ratio r/D to a loss coefficient through a piecewise table. Each
	''' branch passes Interpolate_Y the two breakpoints that bracket R_D. For example, R_D = 0.08
	''' falls midway between the points (0.06, 0.15) and (0.1, 0.09).
	''' </summary>
	Private Function RoundLoss(ByVal R_D As Single) As Single

		Dim TempString As String

		' The warning does not stop evaluation. A ratio above 0.5 still falls through to the last
		' branch and returns 0.04.
		If R_D > 0.5 Then
			TempString = "r/D ratios above 0.5 are not physically possible."
			TempString = TempString & " Please select an r/D ratio between 0 and 0.5."
			MsgBox((TempString), MsgBoxStyle.Exclamation, AFTAppName)
		End If

		' Zero returns 0.5, the same value the first segment starts from, so the table has no jump
		' at zero.
		If R_D = 0 Then
			RoundLoss = 0.5
		ElseIf R_D <= 0.02 Then 
            RoundLoss = Interpolate_Y(R_D, 0, 0.02, 0.5, 0.28)
		ElseIf R_D <= 0.04 Then 
            RoundLoss = Interpolate_Y(R_D, 0.02, 0.04, 0.28, 0.24)
		ElseIf R_D <= 0.06 Then 
            RoundLoss = Interpolate_Y(R_D, 0.04, 0.06, 0.24, 0.15)
		ElseIf R_D <= 0.1 Then 
            RoundLoss = Interpolate_Y(R_D, 0.06, 0.1, 0.15, 0.09)
		ElseIf R_D <= 0.15 Then 
            RoundLoss = Interpolate_Y(R_D, 0.1, 0.15, 0.09, 0.04)
		Else
			' Every ratio above 0.15 gets this flat value, including the ones warned about above.
			RoundLoss = 0.04
        End If

        Exit Function

	End Function

	''' <summary>
	''' Switches the form to global edit: it removes the junction number and disables the number
	''' field and the jump button.
	''' </summary>
	Private Sub SetGlblEdt()
		'This procedure will cause the form to function as the global
		'junction editor form
		TXT_JctNumber.Text = "" ' Set the jct number to nil
		TXT_JctNumber.Enabled = False
		LBL_JctNumber.Enabled = False
		BTN_Jump.Enabled = False
	End Sub

End Class
