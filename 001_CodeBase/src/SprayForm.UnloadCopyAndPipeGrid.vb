' Validates, saves and copies the data of a spray junction's specification form, and handles its
' pipe grid. On close, UnloadJctData runs the field checks in DataOnCloseOK, pulls the controls
' into FormJctObj, and only then overwrites the shared JctObj(CurrentJctIndex) and updates
' scenario and raw data references. The "same as" and custom-list combos load another junction's
' or custom component's data into the form, staging through JctObj(0). LoadFlag shared across the
' handlers keeps change events from reacting while controls are being filled. Key handlers toggle
' field highlighting, jump between junctions and open help; grid handlers jump to connected pipes,
' show their details and validate loss factors.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class SprayForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

	''' <summary>
	''' Returns False and leaves the stored junction untouched when a field check fails, the user
	''' cancels, or steady and transient data disagree; the copy into JctObj happens only after all
	''' of these pass.
	''' </summary>
	Private Function UnloadJctData() As Boolean
		Dim RawDataFileName As String
		Dim ScenarioSelected() As Boolean
		Dim ErrMsg As String

		' Sized by ScenarioMgr.NumParentJcts; no element is set here, so UpdateScenarioJct
		' receives an array of default False values.
		ReDim ScenarioSelected(ScenarioMgr.NumParentJcts)

		' Errors are skipped only when EXE_Mode is set; otherwise they surface.
		If EXE_Mode Then On Error Resume Next

		' DataOnCloseOK also sets TempRawDataOverwrite, which is read at the end of this function.
		If DataOnCloseOK() = 0 Then
			UnloadJctData = False
			Exit Function
		End If

		' The cancel prompt and the consistency check apply only in normal usage; other usages
		' save without them.
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			If UserCancelCheck(False) Then
				UnloadJctData = False
				Exit Function
			End If
		End If

		' Must run before the consistency check and CopyMeFrom so FormJctObj holds what the
		' controls show.
		Transfer_Spray_Data()

		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			If FormJctObj.JSpray.SteadyTransientConsistent(FormJctObj, ErrMsg) = False Then
				MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
				UnloadJctData = False
				Exit Function
			End If
		End If

		With JctObj(CurrentJctIndex)
			' The old file name is kept before CopyMeFrom replaces it, so a cleared data set can
			' be detected below.
			RawDataFileName = .RawDataFileName

			' When the form picked a different raw data file, this junction's reference to the old
			' one in the current scenario is dropped.
			If .RawDataFileName <> FormJctObj.RawDataFileName And Not EmptyString(.RawDataFileName) Then
				RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
			End If

			' A change in the first spray's YDataVaries(1), or in icon size for a selected
			' junction, sets GraphicsChange.
			If FormJctObj.JSpray(0).YDataVaries(1) <> .JSpray(0).YDataVaries(1) Then
				GraphicsChange = True
			End If

			If FormJctObj.ImageSize <> .ImageSize And .Selected = True Then
				GraphicsChange = True
			End If

			.CopyMeFrom(FormJctObj, 2)

		End With

		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			DoFinalJctSpecXfer(CurrentJctIndex)
		End If

		With JctObj(CurrentJctIndex)
			' When ElevationSpecified is 2, this junction's elevation and units become the
			' remembered last elevation.
			If ParameterData.ElevationSpecified = 2 Then
				ParameterData.LastElevation = .Elevation
				ParameterData.LastElevationUnits = .ElevationUnits
			End If
		End With

		' Old name non-empty and new name empty means the data set was cleared; mode 4 makes the
		' block below update the scenario and references.
		If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) = True And EmptyString(RawDataFileName) = False Then
			TempRawDataOverwrite = 4
		End If

		' For modes 1 and 4 the scenario is updated and raw data references move from the old file
		' name to the new one.
		If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
			With ScenarioMgr
				.Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, ScenarioSelected, False)
			End With

			With JctObj(CurrentJctIndex)
				RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, RawDataFileName, .RawDataFileName)
			End With

		End If

		UnloadJctData = True

	End Function

	''' <summary>
	''' Skips "(None)", no selection, or a load already under way; LoadFlag is reset here only on
	''' the not-found path.
	''' </summary>
	Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

		Dim CustomIndex As Integer

		If EXE_Mode Then On Error Resume Next

		If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then
			Exit Sub
		End If

		If LoadFlag = True Then
			Exit Sub
		End If

		LoadFlag = True

		CustomIndex = CUSTOM.GetCustomCompIndex(CMB_CustomList.Text)

		' An index of zero or less means the name was not found in the custom list.
		If CustomIndex <= 0 Then
			Dim Msg As String = "Could not find specified custom junction type in user database."
			MsgBox(Msg, MsgBoxStyle.Information, AFTAppName)
			LoadFlag = False
			Exit Sub
		End If

		LoadDataFromCustomObj(CustomIndex)

	End Sub
	''' <summary>
	''' Loads a custom component by index directly, without the combo-box checks.
	''' </summary>
	Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
		If EXE_Mode Then
			On Error Resume Next
		End If
		LoadDataFromCustomObj(CustomIndex)
	End Sub

	Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

		Dim OtherJctIndex, OtherJctTag As Integer
		Dim TempText As String

		If EXE_Mode Then On Error Resume Next

		If LoadFlag = True Then
			Exit Sub
		End If

		'Get the index of the other junction
		TempText = CMB_SameAs.Text

		If Len(TempText) = 0 Then
			Exit Sub
		End If

		' Index 0 with this text copies from the parent, passing tag 0 and CopyParentData True.
		If TempText = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
			OtherJctIndex = CMB_SameAs.AFTListSelectedValue
			CopyOtherJct(OtherJctIndex, 0, True)
		Else

			OtherJctIndex = CMB_SameAs.AFTListSelectedValue
			OtherJctTag = JctObj(OtherJctIndex).Number

			' Picking the junction being edited does nothing.
			If OtherJctIndex = CurrentJctIndex Then
				Exit Sub
			End If

			CopyOtherJct(OtherJctIndex, OtherJctTag, False)

		End If

		' Clearing the selection lets the same entry be picked again later.
		CMB_SameAs.SelectedIndex = -1

		If HighlightOn <> 0 Then
			ToggleHighlightTwice()
		End If

	End Sub

	''' <summary>
	''' Stages the current form state in JctObj(0), lets PipeSameAsForm choose which items to take
	''' from the other junction or parent, then copies JctObj(0) back into FormJctObj and reloads
	''' the controls. Slot 0 is released afterwards unless the form is itself editing slot 0.
	''' </summary>
	Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
		Dim ThisForm As PipeSameAsForm

		If EXE_Mode Then On Error Resume Next

		If OtherJctIndex = 0 Then
			Exit Sub
		End If

		' A parent copy is refused when the form is editing slot 0.
		If CopyParentData = True And CurrentJctIndex = 0 Then
			Exit Sub
		End If

		'Setup a temporay junction object of the correct type
		'This is used to show the dialog for permitting the user to
		'choose which items to transfer
		If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
			' Slot 0 is rebuilt only when editing a numbered junction or when it is empty; with
			' CurrentJctIndex 0 the existing slot is reused.
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			JctObj(0).InitializeJctType(16)
		End If

		' Unsaved control values are pulled in first so the staged copy matches the screen.
		Transfer_Spray_Data()
		JctObj(0).CopyMeFrom(FormJctObj, 1)

		ThisForm = New PipeSameAsForm

		With ThisForm
			.OtherObjTag = OtherJctTag
			.OtherObjIndex = OtherJctIndex

			If CopyParentData = True Then
				.OtherJctType = FormJctObj.JctType
				.ShowJctSameAsParent(Me)
			Else
				.ShowJctSameAs(Me)
			End If

			' On cancel nothing in FormJctObj changes.
			If .Cancelled = True Then
				If CurrentJctIndex > 0 Then
					JctObj(0) = Nothing
				End If
				ThisForm = Nothing
				Exit Sub
			End If

		End With

		ThisForm = Nothing

		FormJctObj.CopyMeFrom(JctObj(0), 5)

		' Set during the reload so combo change handlers exit instead of acting on values being
		' filled in.
		LoadFlag = True
		Load_SprayData()
		LoadFlag = False

		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
		End If

		If HighlightOn <> 0 Then
			ToggleHighlightTwice()
		End If

	End Sub

	''' <summary>
	''' Shows and enables the fixed-loss inputs (loss, flow area, sparger holes, geometry frame) and
	''' hides the curve tab and constants button.
	''' </summary>
	Private Sub ConstantLossControlArrangement()

		BTN_Constants.Enabled = False
		TAB_Curve.Visible = False
		BTN_Constants.Visible = False
		LBL_Loss.Visible = True
		LBL_FlowArea.Visible = True
		TXT_Loss.Visible = True
		TXT_FlowArea.Visible = True
		CMB_FlowAreaUnits.Visible = True
		TXT_SpargerHoles.Visible = True
		LBL_Sparger.Visible = True
		LBL_Loss.Enabled = True
		LBL_FlowArea.Enabled = True
		TXT_Loss.Enabled = True
		TXT_FlowArea.Enabled = True
		CMB_FlowAreaUnits.Enabled = True
		TXT_SpargerHoles.Enabled = True
		LBL_Sparger.Enabled = True
		FRM_Geometry.Visible = True

	End Sub

	''' <summary>
	''' Returns -1 when every check passes and 0 otherwise; each check is handed Ghost, and Ghost
	''' being True or CloseFormFlag being cleared gives 0.
	''' </summary>
	Private Function DataOnCloseOK() As Integer
		Dim ThisForm As JUNCTION.iCommonJunctionForm
		Dim Ghost As Boolean

		If EXE_Mode Then On Error Resume Next

		DataOnCloseOK = -1
		CloseFormFlag = True

		Ghost = False

		' An empty junction number is refilled from the stored junction instead of being checked.
		If CurrentJctIndex > 0 Then
			If Len(TXT_JctNumber.Text) = 0 Then
				TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
			Else
				ThisForm = Me
				JUNCTION.ChkJctNum(ThisForm, Ghost)
			End If
		End If

		'Variably Specified Loss Coefficient - must be positive
		If OPT_Loss_CdSpray.Checked Then CheckParameterMagnitude(TXT_Loss, "Cd", 0, 1, 1, 0, Ghost, False)
		CheckParameterMagnitude(TXT_FlowArea, "Flow Area", 0, 1, 0, 2, Ghost, False)

		CheckSpecWinPressure(TXT_BackPressure, CMB_BackPressureUnits, "exit pressure", Ghost, True)

		If IsHeatTransferModeled() Then
			CheckSpecWinTemperature(TXT_BackTemperature, CMB_BackTemperatureUnits, Ghost)
		End If

		' The last argument follows whether the initial value is given as a pressure.
		CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", Ghost, OPT_InitialPressure_Pressure.Checked)
		CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, Ghost)

		CheckParameterMagnitude(TXT_SpargerHoles, "Number of Holes", 0, 1, 0, 2, Ghost, False)

		CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, 1, 0, 2, Ghost, False)

		TempRawDataOverwrite = 0

		' A result of -1 from the raw data check blocks closing and resets the mode to 0; other
		' results stay for UnloadJctData.
		If Not TempRawDataObj Is Nothing Then
			CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
			If TempRawDataOverwrite = -1 Then
				TempRawDataOverwrite = 0
				CloseFormFlag = False
			End If
		End If

		If CloseFormFlag = False Then Ghost = True

		If Ghost = True Then DataOnCloseOK = 0

	End Function
	''' <summary>
	''' Double-click is handled as an F2 press.
	''' </summary>
	Private Sub SprayForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
		Me.SprayForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub
	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

		' A checked default-size box disables the icon-size controls; unchecking restores the
		' workspace default index, ignoring any error.
		LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled

		If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Try
				CMB_IconSize.SelectedIndex = JUNCTION.GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
			Catch ex As Exception
				'Do Nothing
			End Try
		End If

	End Sub
	Private Sub SprayForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		Dim KeyCode As Integer
		Dim ShiftKeyConstant As Integer

		KeyCode = eventArgs.KeyCode
		' KeyData \ 65536 keeps only the modifier bits: Shift gives 1, Control 2, Alt 4, so
		' Ctrl+Shift+F2 gives 3.
		ShiftKeyConstant = eventArgs.KeyData \ 65536

		If KeyCode = System.Windows.Forms.Keys.F2 Then
			HighlightOn = Not HighlightOn

			' When the form's highlight differs from the global setting, the main menu option is
			' called to match.
			If HighlightOn <> ParameterData.Highlight Then
				FORMMDI.MNU_OptionsHighlight(True)
			End If

			Dim TagColor As System.Drawing.Color
			Dim BckColor As System.Drawing.Color

			If HighlightOn = True Then
				TagColor = GetHighlightColor()
				BckColor = TagColor

				If FormJctObj.NumberOfPipes = 0 Then
					LBL_NeededPipes.Visible = True
				End If

				' Only fields the chosen loss model needs are highlighted: model 0 both loss and
				' flow area, model 1 loss only.
				Select Case GetOption(FRM_LossModel, -1)
					Case 0
						TXT_Loss.BackColor = TagColor
						TXT_FlowArea.BackColor = TagColor
					Case 1
						TXT_Loss.BackColor = TagColor
				End Select
				' Sparger holes are highlighted for geometry option 1 unless the loss model is 3;
				' event boxes follow the number of events chosen.
				If CommonControls.GetOption(FRM_Geometry, -1) = 1 And (CommonControls.GetOption(FRM_LossModel, -1) <> 3) Then TXT_SpargerHoles.BackColor = TagColor
				If GetOption(FRM_Event, -1) >= 1 Then TXT_EventValue_FirstEvent.BackColor = TagColor
				If GetOption(FRM_Event, -1) >= 2 Then TXT_EventValue_SecondEvent.BackColor = TagColor

			Else
				' Turning off restores every box to the window color whatever model is selected.
				HighlightOn = 0
				TagColor = System.Drawing.SystemColors.Window
				BckColor = System.Drawing.SystemColors.Control
				LBL_NeededPipes.Visible = False
				TXT_Loss.BackColor = TagColor
				TXT_SpargerHoles.BackColor = TagColor
				TXT_FlowArea.BackColor = TagColor
				TXT_EventValue_FirstEvent.BackColor = TagColor
				TXT_EventValue_SecondEvent.BackColor = TagColor
			End If

			TXT_Elevation.BackColor = TagColor

			LBL_NeededPipes.BackColor = BckColor
			TXT_BackPressure.BackColor = TagColor

			If IsHeatTransferModeled() Then
				TXT_BackTemperature.BackColor = TagColor
			End If

		ElseIf eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
			'DO NOTHING, LET MAIN HANDLE
		ElseIf KeyCode = System.Windows.Forms.Keys.F5 And (MaxJctIndex > 1) And Not FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
			Select Case eventArgs.Modifiers
				Case System.Windows.Forms.Keys.Control
					' Control passes the negated index and Shift passes True; both together
					' combine the two.
					JumpToJctIndex = FindNextJct(CurrentJctIndex * -1, False)
				Case System.Windows.Forms.Keys.Shift
					JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
				Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
					JumpToJctIndex = FindNextJct(CurrentJctIndex * -1, True)
				Case Else
					JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
			End Select
			BTN_Jump_Click(BTN_Jump, New System.EventArgs())
			KeyCode = 0
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If

	End Sub


	Public Sub SetupFormBeforeLoad()

		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0

		If AFTComboBoxesInitialized = False Then
		End If

		If AFTListBoxesInitialized = False Then
			Me.ForeColor = System.Drawing.SystemColors.WindowText
		End If

		SetFormObj()

		RawDataFileName = "None"
		SetTabIconImages()

		TAB_Specs.ImageList = TabIcons

		ArrangeForm()

		New_JctLoad()
		SizeGridGeneric(GRD_Constants, 10, 0, False, False)
		SizeGridGeneric(GRD_PipeData, 10, 0, False, False)

	End Sub

	Private Sub GRD_PipeData_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.DoubleClick
		Dim PipeTag As Integer

		' Pipe jumps work only from a numbered junction.
		If CurrentJctIndex = 0 Then
			Exit Sub
		End If

		' Acts only when GridLeftShow is within the first column's width; RowData holds the pipe
		' tag, and 0 means the row has no pipe.
		If GridLeftShow <= GRD_PipeData.ColWidth(0) Then
			PipeTag = GRD_PipeData.RowData(GRD_PipeData.Row)

			If PipeTag = 0 Then
				Exit Sub
			End If

			JumpToPipeIndex = PipeIndexFromTag(PipeTag)
			Me.BTN_Jump_Click(BTN_Jump, New System.EventArgs())
		End If
	End Sub

	Private Sub GRD_PipeData_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseDown
		Dim PipeIndex As Integer

		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

			Try
				' Right-click in the first column below the header shows that pipe's tip; the
				' MouseUp handler hides it, and errors are ignored.
				If eventArgs.X < GRD_PipeData.ColWidth(0) And eventArgs.Y > GRD_PipeData.RowHeight(0) And CurrentJctIndex > 0 Then
					PipeIndex = GridPipeNumber(GRD_PipeData, eventArgs.Y)
					globalToolTipShow(objtypesEnum.objtypePipe, PipeIndex, GRD_PipeData, PopUpConstants.popupSelectData, False)
				End If
			Catch ex As Exception
				'Do nothing
			End Try

		End If

	End Sub
	Private Sub GRD_PipeData_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseUp
		If EXE_Mode Then On Error Resume Next

		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If

	End Sub
	Private Sub GRD_PipeData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeData.ValidateEdit
		Dim MsgText As String

		With GRD_PipeData
			' An empty entry becomes "0"; negative values are rejected only in columns 2 and 3.
			If Len(.EditText) = 0 Then
				.EditText = "0"
			ElseIf Not IsNumeric(.EditText) Then
				MsgText = "Only real numbers are allowed for loss factors."
				MsgText = MsgText & " Please enter a new loss factor."
				MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
				eventArgs.cancel = True
				Exit Sub
			ElseIf CSingle(.EditText, False, False) < 0 And (eventArgs.Col = 2 Or eventArgs.Col = 3) Then
				MsgText = "Loss factors cannot be negative."
				MsgText = MsgText & " Please enter a new loss factor."
				MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
				eventArgs.cancel = True
				Exit Sub
			End If

			eventArgs.cancel = False

		End With

	End Sub


	''' <summary>
	''' Returns True as soon as any column width differs from GridWidth, the header row is not 450
	''' high, or another row is not 285. GridWidth needs entries up to index .Cols - 1.
	''' </summary>
	Private Function GridResize()
		Dim I As Integer

		If EXE_Mode Then On Error Resume Next

		With GRD_PipeData
			GridResize = False

			For I = 0 To .Cols - 1
				If .ColWidth(I) <> GridWidth(I) Then
					GridResize = True
					Exit Function
				End If
			Next I

			If .RowHeight(0) <> 450 Then
				GridResize = True
				Exit Function
			End If

			For I = 1 To .Rows - 1
				If .RowHeight(I) <> 285 Then
					GridResize = True
					Exit Function
				End If
			Next I

		End With

	End Function

End Class
