Option Compare Text

Partial Friend Class FlowJctForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iCommonJunctionTransientform

#Region "Events - Jct Menu"

    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        'This subroutine copies the junction data from the selected junction to the
        ' JctObj(1) object and redisplay the form

        Dim SpecWin As PipeSameAsForm

        ' In EXE_Mode, runtime errors are skipped and execution continues with the next statement.
        If EXE_Mode Then On Error Resume Next

        ' An index of 0 means there was nothing to copy from, or the user cancelled.
        If OtherJctIndex = 0 Then Exit Sub     'check for cancel due to no other pipes

        ' A new junction (index 0) has no parent data to copy from.
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub    'Check for I am going to copy the parent junctions not myself.

        'save current junction data
        If CurrentJctIndex > 0 _
                Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(3)
        End If

        ' Form edits must reach FormJctObj before it is copied into slot 0; otherwise unsaved
        ' entries are lost when the form is reloaded.
        Transfer_Flow_Data()                    'store user changes on form
        JctObj(0).CopyMeFrom(FormJctObj, 5)           'save user data so don't lose from form

        'load junction that selected on MnuPipe
        SpecWin = New PipeSameAsForm
        With SpecWin
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If (CopyParentData) Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)  'get junction user wants to copy from
            End If
            If .Cancelled Then   'user pressed cancel in show
                ' A cancel must release slot 0 under the same rule as a normal exit, or the
                ' scratch copy stays behind for an existing junction.
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                SpecWin = Nothing
                Exit Sub
            End If
        End With
        SpecWin = Nothing

        'copy new junction selected back to form
        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag stays set for the whole reload so change handlers fired by loading do not apply
        ' the common junction changes a second time.
        LoadFlag = True     'so don't perform common junction changes twice
        Load_FlowData()
        LoadFlag = False

        'reset original junction back if 0. If 0 then new junction
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = True Then
            ToggleHighlightTwice()  'make sure new controls are highlighted
        End If
    End Sub

    Private Function DataOnCloseOK() As Integer
        'Checks the data entered on the form before closing. Returns 0 if errors are found.

        Dim ErrFound As Boolean
        Dim Msg As String

        If EXE_Mode Then On Error Resume Next

        ' -1 is the Boolean True value, so callers can test the result directly. Every check runs,
        ' and errors accumulate in ErrFound.
        DataOnCloseOK = -1
        CloseFormFlag = True
        ErrFound = False

        If CurrentJctIndex > 0 Then
            ' An emptied junction number is restored from the stored junction instead of being
            ' reported as an error.
            If Len(TXT_JctNumber.Text) = 0 Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, ErrFound)
            End If
        End If

        ' An empty flow field is accepted. A non-numeric flow and a flow of zero or less are each
        ' rejected.
        If Len(TXT_Flow.Text) > 0 Then
            If Not IsNumeric(TXT_Flow.Text) Then
                Msg = "Only real numbers are allowed for flow rates."
                Msg &= " Please enter a new flow rate."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                TAB_Specs.SelectedTab = TAB_FlowModel
                TXT_Flow.Focus()
                TXT_Flow.SelectionStart = 0
                TXT_Flow.SelectionLength = Len(TXT_Flow.Text)
                ErrFound = True
            Else
                ' The text is normalised before the sign test, so the test checks exactly the
                ' value that will be kept.
                TXT_Flow.Text = ToSTR(CSingle(TXT_Flow.Text, False, False))
                If CSingle(TXT_Flow.Text, False, False) <= 0 Then
                    Msg = "Only positive flow rates can be accepted for this junction type. Please enter a new flow rate."
                    MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                    TAB_Specs.SelectedTab = TAB_FlowModel
                    TXT_Flow.Focus()
                    TXT_Flow.SelectionStart = 0
                    TXT_Flow.SelectionLength = Len(TXT_Flow.Text)
                    ErrFound = True
                End If
            End If
        End If

        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", ErrFound, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrFound)
        CheckSpecWinTemperature(TXT_Temperature, CMB_TemperatureUnits, ErrFound)
        ' The loss factor may be zero or more. The design factor must be strictly above zero.
        ' Neither has an upper bound.
        CheckParameterMagnitude(TXT_Loss, "Loss factor", 0, magnitudeValueTypeEnum.magnitudeValueTypeInclusive, 0, magnitudeValueTypeEnum.magnitudeValueTypeNone, ErrFound, False)
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.magnitudeValueTypeExclusive, 0, magnitudeValueTypeEnum.magnitudeValueTypeNone, ErrFound, False)

        ' A check that clears CloseFormFlag also counts as an error even if it did not set
        ' ErrFound.
        If Not CloseFormFlag Then ErrFound = True
        If ErrFound Then DataOnCloseOK = 0
    End Function
#End Region

#Region "New and Load methods"

	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

		'Handles visibility for icon size label and combo so checkbox is not from view as necessary.  All
		'visibility handling is performed here.

		Dim bOptionIsTrue As Boolean

		' When checked, the size combo is locked to the default. When unchecked, the combo resets
		' to the workspace size, and an index it cannot take is ignored.
		bOptionIsTrue = CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
		LBL_IconSize.Enabled = Not bOptionIsTrue
		CMB_IconSize.Enabled = LBL_IconSize.Enabled
		If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
			Try
				CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
			Catch ex As Exception
				'Do nothing
			End Try
		End If

	End Sub

	Private Sub FlowJctForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
		' Double-clicking the form toggles highlighting exactly as F2 does.
		FlowJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
	End Sub

	Private Sub FlowJctForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		'Intercepts the f1 and other user defined keys to perform functions.
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Modifier keys sit above bit 16 of KeyData, so dividing by &H10000 gives Shift=1,
		' Control=2, Alt=4; Ctrl+Shift+F5 gives 3.
		Dim ShiftStatus As Integer = eventArgs.KeyData \ &H10000

		Dim GotColor, NewColor As System.Drawing.Color

		If EXE_Mode Then On Error Resume Next

		If KeyCode = System.Windows.Forms.Keys.F2 Then 'toggle highlight
			HighlightOn = Not HighlightOn   'use negation to toggle
			If HighlightOn <> ParameterData.Highlight Then
				FORMMDI.MNU_OptionsHighlight(True)    'ensures change in ini file
			End If
			' The comparison with -1 works because True converts to -1.
			If HighlightOn = -1 Then 'get current form highlight color and highlight this form
				GotColor = GetHighlightColor()
				NewColor = GotColor
				If GetOption(Me.FRM_Type, -1) = 0 Then ' downstream pipe
					Me.LBL_ConnectedPipe_Downstream.BackColor = GotColor
				Else ' upstream pipe
					Me.LBL_ConnectedPipe_Upstream.BackColor = GotColor
				End If
				If GetOption(Me.FRM_Event, -1) >= 1 Then
					Me.TXT_EventValue_FirstEvent.BackColor = GotColor
				End If
				If GetOption(Me.FRM_Event, -1) >= 2 Then
					Me.TXT_EventValue_SecondEvent.BackColor = GotColor
				End If
			Else 'remove highlight from current form
				' Removing the highlight restores Window for input boxes and Control for the
				' read-only labels.
				GotColor = System.Drawing.SystemColors.Window
				NewColor = System.Drawing.SystemColors.Control
				Me.LBL_ConnectedPipe_Upstream.BackColor = NewColor
				Me.LBL_ConnectedPipe_Downstream.BackColor = NewColor
				Me.TXT_EventValue_FirstEvent.BackColor = GotColor
				Me.TXT_EventValue_SecondEvent.BackColor = GotColor
			End If
			Me.TXT_Elevation.BackColor = GotColor
			Me.TXT_Flow.BackColor = GotColor
			Me.CMB_Fluid.BackColor = GotColor
			' Temperature is highlighted only when heat transfer is modeled and the location
			' option is 0; otherwise it keeps the read-only colour.
			If IsHeatTransferModeled() Then
				If GetOption(Me.FRM_Type, -1) = 0 Then
					Me.TXT_Temperature.BackColor = GotColor
				Else
					Me.TXT_Temperature.BackColor = System.Drawing.SystemColors.Control
				End If
			Else
				Me.TXT_Temperature.BackColor = System.Drawing.SystemColors.Control
			End If
		ElseIf eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
			'this is the keyboard shortcut used by the user to show or hide the equation window.
			'Since this is a MDI child with a menu bar that has no access keys for use (since they show on the screen),
			'then it will bubble up to the MDI form and access the Display pipe equations menu button ( Ctrl + K).
		ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 _
				And Me.FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
			Select Case eventArgs.Modifiers
				Case System.Windows.Forms.Keys.Control
					' A negated index selects a backward search; the Boolean selects
					' counterclockwise order.
					JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)   'go backwards
				Case System.Windows.Forms.Keys.Shift
					JumpToJctIndex = FindNextJct(CurrentJctIndex, True)    'go forwards and counterclockwise
				Case System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift
					JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)   'go backwards and counterclockwise
				Case Else
					JumpToJctIndex = FindNextJct(CurrentJctIndex, False)   'go forwards
			End Select
			BTN_Jump_Click(BTN_Jump, New System.EventArgs())
			KeyCode = 0
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then     'Help
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub

    Public Sub SetupFormBeforeLoad()
		'Open form, set variables, initialize

		'set up images for tabs in pipe spec window
		SetTabIconImages()
		TAB_Specs.ImageList = TabIcons

		' The cancel flag and jump targets are reset so a value from an earlier showing of the
		' form is not acted on.
		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0
        Me.ForeColor = System.Drawing.SystemColors.WindowText

		SetFormObj()
		ArrangeForm()
		New_JctLoad()

	End Sub

	Private Sub Load_FlowData()
		'Loads the data from the data arrays to the junction screen

		Dim i As Integer
		Dim TransIndex As Integer
		Dim GotInt As Integer
		Dim FlowtypeChanged As Boolean
		Dim FlowKnown As CJctFlowKnown
		Dim SData As CRawDataSet

		If EXE_Mode Then On Error Resume Next

		'Demand setup and load
		SetupJctName(Me)
		If CurrentJctIndex > 0 Then
			SetConnectedPipeLabels()
		End If

		' Cleared first so a previous junction's custom data is not kept when this one has no
		' custom name.
		OriginalCustomData = ""
		If Not EmptyString(FormJctObj.CustomName) Then
			SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JFlowKnown.BuildJctTypeData(True)
		End If

		With FormJctObj
			FlowKnown = .JFlowKnown

			'put correct value in location option
			If .NumberOfPipes = 1 Then 'no position for dead end junctions
				If .PipeNumber(1) > 0 And FlowKnown.Position = 0 Then
					FlowKnown.Position = 1
				ElseIf .PipeNumber(1) < 0 And FlowKnown.Position = 1 Then
					FlowKnown.Position = 0
				End If
			End If

		End With

		ClearOptions(Me.FRM_Type)
		Select Case FlowKnown.Position
			Case 0
				OPT_Location_Inflow.Checked = True
				If FormJctObj.NumberOfPipes = 1 Then
					OPT_Location_Outflow.Enabled = False    'only one pipe possible
				End If
			Case 1
				OPT_Location_Outflow.Checked = True
				If FormJctObj.NumberOfPipes = 1 Then
					OPT_Location_Inflow.Enabled = False    'only one pipe possible
				End If
		End Select


        ' The flow text is cleared first so that a missing unit or a unit the combo cannot select
        ' leaves it blank rather than stale.
        Me.TXT_Flow.Text = ""
		If UnitsExist(FlowKnown.FlowUnits) Then
			ClearOptions(Me.FRM_Flow)
			Select Case FlowKnown.FlowType
				Case 0
					OPT_Flow_Volumetric.Checked = True
				Case 1
					OPT_Flow_Mass.Checked = True
			End Select

			FlowtypeChanged = Change_ComboBox_ListIndex(CMB_FlowUnits, FlowKnown.FlowUnits, False, False, False)

			If FlowtypeChanged Then
                Me.TXT_Flow.Text = ToSTR(FlowKnown.Flow)
			End If
			If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                CMB_FlowTypeSlurry.SelectedIndex = FlowKnown.SlurryFlowType
			End If

		End If

        Me.TXT_Loss.Text = ToSTR(FlowKnown.LossValue)

		LoadTransientGridHeaders()


		For TransIndex = 0 To 1
			Select Case TransIndex
				Case 0
					ResetMaxGridRowsOnDataLoad(Me.GRD_TransientData_FirstTransient, FlowKnown.TransientData(TransIndex).NumDataPoints, 1)
					SData = FlowKnown.TransientData(TransIndex)                       'work with copy of data to speed data access
					For i = 1 To SData.NumDataPoints
						' Time values are shown in the preferred units for slot 24. When the
						' stored units differ, they are converted and rounded through Single.
						If ParameterData.PreferredUnits(24) = SData.XUnits Then
                            Me.GRD_TransientData_FirstTransient.set_TextMatrix(i, 1, ToSTR(SData.XValue(i)))
						Else
                            Me.GRD_TransientData_FirstTransient.set_TextMatrix(i, 1, FormatStandard(CSng(SData.XValue(i) * GetConversionFactor(24, SData.XUnits, ParameterData.PreferredUnits(24))), True))
						End If
						' Y values at or below the special-output flag are shown blank rather than
						' as numbers.
						If SData.YValue(i, 1) > GetSpecialOutputFlags(0, True) Then
                            Me.GRD_TransientData_FirstTransient.set_TextMatrix(i, 2, ToSTR(SData.YValue(i, 1)))
						Else
                            Me.GRD_TransientData_FirstTransient.set_TextMatrix(i, 2, "")
						End If
					Next i
					SData = Nothing
					'
                    SetCheckBox(Me.CHK_RepeatTransient_FirstTransient, FlowKnown.RepeatTransient(0))
				Case 1
					ResetMaxGridRowsOnDataLoad(Me.GRD_TransientData_SecondTransient, FlowKnown.TransientData(TransIndex).NumDataPoints, 1)
					SData = FlowKnown.TransientData(TransIndex)                       'work with copy of data to speed data access
					For i = 1 To SData.NumDataPoints
						'
						If ParameterData.PreferredUnits(24) = SData.XUnits Then
                            Me.GRD_TransientData_SecondTransient.set_TextMatrix(i, 1, ToSTR(SData.XValue(i)))
						Else
                            Me.GRD_TransientData_SecondTransient.set_TextMatrix(i, 1, FormatStandard(CSng(SData.XValue(i) * GetConversionFactor(24, SData.XUnits, ParameterData.PreferredUnits(24))), True))
						End If
						If SData.YValue(i, 1) > GetSpecialOutputFlags(0, True) Then
                            Me.GRD_TransientData_SecondTransient.set_TextMatrix(i, 2, ToSTR(SData.YValue(i, 1)))
						Else
                            Me.GRD_TransientData_SecondTransient.set_TextMatrix(i, 2, "")
						End If
					Next i
					SData = Nothing
                    SetCheckBox(Me.CHK_RepeatTransient_SecondTransient, FlowKnown.RepeatTransient(1))
			End Select
		Next TransIndex

		'*** need to make sure that do not have old data that is no longer valid ***

		If FlowKnown.PctDependentValues < 0 Then FlowKnown.PctDependentValues = 0 'some old files have negative values
		If FlowKnown.TransientSpecialCondition < 0 Then FlowKnown.TransientSpecialCondition = 0 'some old files have negative values
		If FlowKnown.AbsoluteTime < 0 Then FlowKnown.AbsoluteTime = 0 'some old files have negative values

		'Transient setup and load
		ClearOptions(Me.FRM_TransientData)
		ClearOptions(Me.FRM_ApplyTransient)
		ClearOptions(Me.FRM_Event)
		Select Case FlowKnown.PctDependentValues
			Case 0
				OPT_AbsoluteTransient_Absolute.Checked = True
			Case 1
				OPT_AbsoluteTransient_Relative.Checked = True
		End Select
		Select Case FlowKnown.AbsoluteTime
			Case 0
				OPT_StartTransient_Time.Checked = True
			Case 1
				OPT_StartTransient_Single.Checked = True
			Case 2
				OPT_StartTransient_DualCyclic.Checked = True
			Case 3
				OPT_StartTransient_DualSequential.Checked = True
		End Select

		For TransIndex = 0 To 1
			Select Case TransIndex
				Case 0
					' Event fields exist only when the start is event-driven (1 to 3); the second
					' event needs a dual mode (2 or 3).
					If FlowKnown.AbsoluteTime >= 1 Then 'zero is used when going based on time which does not have an event
						LoadEventsinCombo(CMB_EventParameter_FirstEvent)
						' A negative parameter means no event was chosen, so the combos keep their
						' defaults. A stored value missing from a list leaves that combo
						' unchanged.
						If FlowKnown.EventParameter(TransIndex) >= 0 Then
							GotInt = CMB_EventParameter_FirstEvent.AFTListGetIndex(FlowKnown.EventParameter(TransIndex))
							If GotInt >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = GotInt

							GotInt = CMB_EventOperator_FirstEvent.AFTListGetIndex(FlowKnown.EventOperator(TransIndex))
							If GotInt >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = GotInt

							If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, FlowKnown.EventValueUnits(TransIndex), False, False, False) Then
                                Me.TXT_EventValue_FirstEvent.Text = ToSTR(FlowKnown.EventValue(TransIndex))
							End If

							GotInt = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(FlowKnown.EventFirstLocation(TransIndex))
							If GotInt >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = GotInt

							GotInt = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(FlowKnown.EventFirstObject(TransIndex))
							If GotInt >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = GotInt

							GotInt = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(FlowKnown.EventSecondLocation(TransIndex))
							If GotInt >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = GotInt

							GotInt = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(FlowKnown.EventSecondObject(TransIndex))
							If GotInt >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = GotInt
						End If
					End If
				Case 1
					If FlowKnown.AbsoluteTime >= 2 Then 'less than 2 does not have a selected event
						LoadEventsinCombo(CMB_EventParameter_SecondEvent)
						If FlowKnown.EventParameter(TransIndex) >= 0 Then
							GotInt = CMB_EventParameter_SecondEvent.AFTListGetIndex(FlowKnown.EventParameter(TransIndex))
							If GotInt >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = GotInt

							GotInt = CMB_EventOperator_SecondEvent.AFTListGetIndex(FlowKnown.EventOperator(TransIndex))
							If GotInt >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = GotInt

							If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, FlowKnown.EventValueUnits(TransIndex), False, False, False) Then
                                Me.TXT_EventValue_SecondEvent.Text = ToSTR(FlowKnown.EventValue(TransIndex))
							End If

							GotInt = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(FlowKnown.EventFirstLocation(TransIndex))
							If GotInt >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = GotInt

							GotInt = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(FlowKnown.EventFirstObject(TransIndex))
							If GotInt >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = GotInt

							GotInt = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(FlowKnown.EventSecondLocation(TransIndex))
							If GotInt >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = GotInt

							GotInt = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(FlowKnown.EventSecondObject(TransIndex))
							If GotInt >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = GotInt
						End If
					End If
			End Select
		Next TransIndex

		'Setup and test sizing option
		ClearOptions(FRM_Sizing)
		' Flag 1 or any other unlisted value matches no case, which leaves every sizing option
		' cleared.
		Select Case FlowKnown.OptimizeFlag
			Case 0
				OPT_IncludeCost_DoNotInclude.Checked = True
			Case 2
				OPT_IncludeCost_CostReportOnly.Checked = True
			Case 3
				' Full sizing is shown only when automated sizing is in use; otherwise only the
				' cost report can be offered.
				If IsAutomatedSizingUsedAny() Then
					OPT_IncludeCost_All.Checked = True 'size optimization and cost
				Else
					OPT_IncludeCost_CostReportOnly.Checked = True 'cost not available so set to cost report
				End If
		End Select
		FillJctCostInfo(LST_CostsInfo, FormJctObj)

        Me.TXT_Temperature.Text = ""
		If IsHeatTransferModeled() Then
			' Temperature is loaded only when the location is inflow (option 0). The text is
			' cleared first so a failed unit match shows blank, not the prior value.
			If UnitsExist(FlowKnown.TemperatureUnits) And GetOption(Me.FRM_Type, -1) = 0 Then ' only upstream allows temperature
				FlowtypeChanged = Change_ComboBox_ListIndex(CMB_TemperatureUnits, FlowKnown.TemperatureUnits, False, False, False)
				If FlowtypeChanged Then
                    Me.TXT_Temperature.Text = ToSTR(FlowKnown.Temperature)
				End If
			End If
			If Not EmptyString(FlowKnown.FluidName) Then
				FlowtypeChanged = Change_ComboBox_ListIndex(CMB_Fluid, FlowKnown.FluidName, False, False, False)
			End If
		End If

		With FormJctObj
			NumSaveDAIDs = .NumDesignAlerts
			' The IDs are kept 1-based as loaded; element 0 is unused.
			ReDim SaveDAIDs(NumSaveDAIDs)
			For i = 1 To .NumDesignAlerts
				SaveDAIDs(i) = CInt(FormJctObj(i))
			Next i
			DesignAlertMgr.FillDesignAlertCheckedList(Me.LST_DesignAlerts, 1, False)
			For i = 1 To .NumDesignAlerts
				' Only alerts of version 2 or higher are checked in the list, although all of them
				' are kept in SaveDAIDs.
				If .DesignAlertVersion(i) >= 2 Then 'select the appropriate checkboxes
					TransIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, CInt(FormJctObj(i)))
					If TransIndex >= 0 Then LST_DesignAlerts.SetItemChecked(TransIndex, True)
				End If
			Next i
		End With

		'
		LoadCommonJctData(Me)
		CheckTransientOnTab()
		CheckOptionalDataOnTab()
		CheckDesignAlertsOnTab()

	End Sub

	''' <summary>
	''' Inverse of the load mapping: option 0 gives flag 0, option 1 gives 2, option 2 gives 3. Flag
	''' 1 is never written here, and a flag of 3 shown as cost report only is saved back as 2.
	''' </summary>
	Private Sub TransferOptimizationData()
		'Stores the sizing option from the form in the junction data
		Dim FlowKnown As CJctFlowKnown

		If EXE_Mode Then On Error Resume Next

		With FormJctObj
			FlowKnown = .JFlowKnown

			Select Case GetOption(Me.FRM_Sizing, -1)
				Case 0
					FlowKnown.OptimizeFlag = 0
				Case 1
					FlowKnown.OptimizeFlag = 2
				Case 2
					FlowKnown.OptimizeFlag = 3
			End Select

		End With

	End Sub

#End Region

End Class
