' Validates the relief valve editor's inputs when the form closes, then commits its working
' junction copy back into the shared junction array and keeps raw data references consistent.
' UnloadJctData first calls DataOnCloseOK, which sets TempRawDataOverwrite; UnloadJctData reads
' that value afterwards, so the two must run in that order. Transfer_ReliefValve_Data moves
' control values into FormJctObj before any comparison or copy is made. CopyOtherJct uses slot 0
' of JctObj as a scratch junction for the copy dialog, then reloads the controls from the result.
' The smaller handlers update the optional tab icon, the icon size controls and the double-click
' shortcut.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class ReliefValveForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iSpecWinCurveData
	Implements iSpecWinOptimization
	
	''' <summary>
	''' Returns False and leaves the stored junction unchanged when validation fails or the user
	''' cancels. It returns True only after FormJctObj has been copied into JctObj(CurrentJctIndex).
	''' </summary>
	Private Function UnloadJctData() As Boolean
		Dim TestedVarLosses(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
		Dim PreviousRawDataFileName As String
		
		' When EXE_Mode is set, a runtime error moves on to the next statement instead of stopping
		' the close.
		If EXE_Mode Then On Error Resume Next
		
		' DataOnCloseOK returns a Boolean as an Integer, so False arrives as 0.
		If DataOnCloseOK() = 0 Then
			UnloadJctData = False
			Exit Function
		End If
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			If UserCancelCheck(False) Then
				UnloadJctData = False
				Exit Function
			End If
		End If
		
		' FormJctObj must hold the current control values before the comparisons below test it
		' against the stored junction.
		Transfer_ReliefValve_Data()
		
		With JctObj(CurrentJctIndex)
			' A change in icon size forces a graphics refresh only when the junction is selected.
			If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
				GraphicsChange = True
			End If
			
			' The old file name is kept before CopyMeFrom overwrites it, because the raw data
			' steps further down still need it.
			PreviousRawDataFileName = .RawDataFileName
			' If the file name changed and the old one was not empty, this junction's reference to
			' the old file is dropped for the current scenario.
			If .RawDataFileName <> FormJctObj.RawDataFileName And Not EmptyString(.RawDataFileName) Then
				COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber)
			End If
			
			If .JReliefValve.ValveType <> FormJctObj.JReliefValve.ValveType Then
				GraphicsChange = True
			End If
			' This copy runs after the comparisons, since they need the stored values as they were
			' before the edit.
			.CopyMeFrom(FormJctObj, 2)
		End With
		
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			Call DoFinalJctSpecXfer(CurrentJctIndex)
		End If
		
		With JctObj(CurrentJctIndex)
			' When ElevationSpecified equals 2, the committed elevation and its units become the
			' last-used values in the parameter data.
			If COMPDATA.ParameterData.ElevationSpecified = 2 Then
				COMPDATA.ParameterData.LastElevation = .Elevation
				COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
			End If
			
		End With
		
		' Clearing a previously set raw data file forces TempRawDataOverwrite to 4, so the update
		' below runs even when DataOnCloseOK left it at 0.
		If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And Not EmptyString(PreviousRawDataFileName) Then
			TempRawDataOverwrite = 4
		End If
		
		' For 1 or 4, the scenario copy of the junction is updated and the references move from
		' the previous file name to the new one.
		If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
			With COMPDATA.ScenarioMgr
				Call .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, TestedVarLosses, False)
			End With
			With JctObj(CurrentJctIndex)
				COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, PreviousRawDataFileName, .RawDataFileName)
			End With
		End If
		
		UnloadJctData = True
		
	End Function
	Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
		
		If EXE_Mode Then On Error Resume Next
		
		Call LoadDataFromCustomObj(CustomIndex)
		
	End Sub
	
	''' <summary>
	''' Exits at once if no other junction is given, or if parent data is requested while the form
	''' edits slot 0. If the dialog is accepted, its result in JctObj(0) is copied into FormJctObj
	''' and the controls are reloaded.
	''' </summary>
	Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
		
		Dim SameAsForm As PipeSameAsForm
		
		If EXE_Mode Then On Error Resume Next
		
		If OtherJctIndex = 0 Then Exit Sub
		If CopyParentData And CurrentJctIndex = 0 Then Exit Sub
		
		' When a real junction is being edited, slot 0 is rebuilt as a fresh scratch junction.
		' When CurrentJctIndex is 0 the form is editing slot 0 itself, so that slot is reused
		' unless it is Nothing.
		If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			JctObj(0).InitializeJctType(21)
		End If
		
		Transfer_ReliefValve_Data()
		JctObj(0).CopyMeFrom(FormJctObj, 5)
		
		SameAsForm = New PipeSameAsForm
		With SameAsForm
			.OtherObjTag = OtherJctTag
			.OtherObjIndex = OtherJctIndex
			If CopyParentData Then
				.OtherJctType = FormJctObj.JctType
				.ShowJctSameAsParent(Me)
			Else
				.ShowJctSameAs(Me)
			End If
			' On cancel, the scratch slot is released only if it is not the junction being edited.
			' FormJctObj and the controls stay as they were.
			If .Cancelled Then
				If CurrentJctIndex > 0 Then
					JctObj(0) = Nothing
				End If
				SameAsForm = Nothing
				Exit Sub
			End If
		End With
		SameAsForm = Nothing
		
		FormJctObj.CopyMeFrom(JctObj(0), 5)
		
		' LoadFlag stays raised only while Load_ReliefValveData refills the controls.
		LoadFlag = True
		Load_ReliefValveData()
		LoadFlag = False
		
		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
		End If
		
		' Two toggles leave the highlight in its current on state after the reload.
		If HighlightOn Then
			ToggleHighlightTwice()
		End If
		
	End Sub
	
	''' <summary>
	''' Each check gets the same Cancel flag, so one failed check fails the close. A raw data
	''' refusal that clears CloseFormFlag also fails it.
	''' </summary>
	Private Function DataOnCloseOK() As Integer
		
		Dim Cancel As Boolean
		Dim Msg As String
		
		If EXE_Mode Then On Error Resume Next
		
		DataOnCloseOK = True
		CloseFormFlag = True
		Cancel = False
		
		' An empty number field is refilled from the stored junction number; otherwise ChkJctNum
		' validates the typed number.
		If CurrentJctIndex > 0 Then
			If Len(TXT_JctNumber.Text) = 0 Then
				TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
			Else
				ChkJctNum(Me, Cancel)
			End If
		End If
		
		CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
		
		If TXT_BackPressure.Enabled Then
			' Pressure checks run only when option 1 is chosen in FRM_ValveSetpoints.
			If GetOption(FRM_ValveSetpoints, -1) = 1 Then
				CheckSpecWinPressure(TXT_BackPressure, CMB_BackPressureUnits, "Exit pressure", Cancel, OPT_PressureControlType_Pressure.Checked)
			End If
		End If
		
		If TXT_Pressure.Enabled Then
			If GetOption(FRM_ValveSetpoints, -1) = 1 Then
				CheckSpecWinPressure(TXT_Pressure, CMB_PressureUnits, "Set pressure", Cancel, OPT_PressureControlType_Pressure.Checked)
			End If
		End If
		
		' Without remote sensing, the order blowdown <= set <= overpressure is enforced. For
		' example, set 100, blowdown 90 and overpressure 95 fails the overpressure check.
		If Not CHK_RemoteSensing.Checked Then
			If TXT_BlowdownPressure.Enabled Then
				If GetOption(FRM_ValveSetpoints, -1) = 1 Then
					CheckSpecWinPressure(TXT_BlowdownPressure, CMB_BlowdownPressureUnits, "Blowdown pressure", Cancel, OPT_PressureControlType_Pressure.Checked)
				End If
				If CSingle(TXT_BlowdownPressure.Text, False, False) > CSingle(TXT_Pressure.Text, False, False) Then
					Cancel = True
					Msg = "Blowdown pressure must be less than or equal to the set pressure."
					MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
					With TXT_BlowdownPressure
						If .Enabled And .Visible Then
							If .Enabled And .Visible Then .Focus()
							.SelectionStart = 0
							.SelectionLength = Len(.Text)
						End If
					End With
				End If
			End If
			If TXT_Overpressure.Enabled Then
				If GetOption(FRM_ValveSetpoints, -1) = 1 Then
					CheckSpecWinPressure(TXT_Overpressure, CMB_OverpressureUnits, "Over pressure", Cancel, OPT_PressureControlType_Pressure.Checked)
				End If
				If CSingle(TXT_Overpressure.Text, False, False) < CSingle(TXT_Pressure.Text, False, False) Then
					Cancel = True
					Msg = "Overpressure must be greater than or equal to the set pressure."
					MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
					With TXT_Overpressure
						If .Enabled And .Visible Then
							If .Enabled And .Visible Then .Focus()
							.SelectionStart = 0
							.SelectionLength = Len(.Text)
						End If
					End With
				End If
			End If
		ElseIf TXT_Overpressure.Enabled Then
			If GetOption(FRM_ValveSetpoints, -1) = 1 Then
				CheckSpecWinPressure(TXT_Overpressure, CMB_OverpressureUnits, "Over pressure", Cancel, OPT_PressureControlType_Pressure.Checked)
			End If
			If Len(TXT_Overpressure.Text) > 0 And CSingle(TXT_Overpressure.Text, False, False) <= CSingle(TXT_BlowdownPressure.Text, False, False) Then
				Cancel = True
				Msg = "Overpressure must be greater than the Blowdown pressure."
				MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
				With TXT_Overpressure
					If .Enabled And .Visible Then
						If .Enabled And .Visible Then .Focus()
						.SelectionStart = 0
						.SelectionLength = Len(.Text)
					End If
				End With
			End If
		End If
		
		' The triggers must be strictly ordered, so a low of 50 with a high of 50 is rejected.
		If CHK_RemoteSensing.Checked And CHK_SurgeAnticipation.Checked Then
			If CSingle(TXT_RemoteSetpoint_Low.Text, False, False) >= CSingle(TXT_RemoteSetpoint_High.Text, False, False) Then
				Cancel = True
				Msg = "Low pressure trigger must be less than the high pressure trigger."
				MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
				With TXT_RemoteSetpoint_Low
					If .Enabled And .Visible Then
						If .Enabled And .Visible Then .Focus()
						.SelectionStart = 0
						.SelectionLength = Len(.Text)
					End If
				End With
			End If
		End If
		
		If TXT_Loss.Enabled Then
			' Model 1 needs a loss factor of at least 0. Models 0 and 7 need Cv or Kv and the
			' inner diameter above 0, with xt, FL and FD above 0 and at most 1. Any other model
			' gets no check here.
			Select Case GetOption(FRM_LossModel, -1)
				Case 1
					CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
				Case 0
					CheckParameterMagnitude(TXT_Loss, "Valve Cv", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
					CheckParameterMagnitude(TXT_xt, "Valve xt", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel, False)
					CheckParameterMagnitude(TXT_FL, "FL", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel, False)
					CheckParameterMagnitude(TXT_FD, "FD", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel, False)
					CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
				Case 7
					CheckParameterMagnitude(TXT_Loss, "Valve Kv", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
					CheckParameterMagnitude(TXT_xt, "Valve xt", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel, False)
					CheckParameterMagnitude(TXT_FL, "FL", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel, False)
					CheckParameterMagnitude(TXT_FD, "FD", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel, False)
					CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
			End Select
		End If
		
		CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
		
		CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", Cancel, OPT_InitialPressure_Pressure.Checked)
		CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, Cancel)
		
		If TXT_UserBaseArea.Enabled Then
			CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
		End If
		
		' CheckRawData may set TempRawDataOverwrite; -1 blocks the close, and any other value is
		' left for UnloadJctData to act on.
		TempRawDataOverwrite = 0
		If Not TempRawDataObj Is Nothing Then
			COMPDATA.CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, (FormJctObj.Number))
			If TempRawDataOverwrite = -1 Then
				TempRawDataOverwrite = 0
				CloseFormFlag = False
			End If
		End If
		
		If Not CloseFormFlag Then
			Cancel = True
		End If
		
		If Cancel Then
			DataOnCloseOK = False
		End If
		
	End Function
	
	''' <summary>
	''' A double-click on the form is handled as an F2 key press.
	''' </summary>
	Private Sub ReliefValveForm_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
		ReliefValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub
	
	Private Sub CheckOptionalDataOnTab()
		With TAB_Optional
			.Text = Trim(TAB_Optional.Text)
			' The tab shows image 4 when the design factor text is not exactly "1" or a special
			' condition is chosen, so "1.0" counts as changed.
			If TXT_DesignFactorJct.Text <> "1" Or GetOption(FRM_SpecialCondition, -1) >= 1 Then
				.ImageIndex = 4
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
		' A checked box gives CheckState 1, which becomes "1" and then True, so the label and
		' combo are disabled. An unchecked box enables them.
		LBL_IconSize.Enabled = Not CBoolean(ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled
		If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			' Unchecking resets the combo to the workspace default icon size. An exception from
			' setting the index is ignored.
			Try
				CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(COMPDATA.WorkspacePref.JunctionIconSize)
			Catch ex As System.Exception
			End Try
		End If
	End Sub
End Class
