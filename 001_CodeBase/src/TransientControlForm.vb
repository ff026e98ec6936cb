Option Strict Off
Option Explicit On
''' <summary>
''' The transient control window of the time simulation: start and stop time (in one time unit),
''' time step and the output frequency (every how many time steps the results are written).
''' OK stores them in TransientControl and sets the checklist's Transient Control item.
''' </summary>
Friend Class TransientControlForm
	Inherits System.Windows.Forms.Form

	Private Sub TransientControlForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Load_Time_Units(CMB_TimeUnits)
		Load_Time_Units(CMB_TimeStepUnits)
		With TransientControl
			TXT_StartTime.Text = ToSTR(.StartTime)
			' The stop time is -1 until it is set.
			If .StopTime >= 0 Then TXT_StopTime.Text = ToSTR(.StopTime)
			TXT_TimeStep.Text = ToSTR(.TimeStep)
			TXT_Frequency.Text = ToSTR(.Frequency)
			Change_ComboBox_ListIndex(CMB_TimeUnits, .TimeUnits, False, False, False)
			Change_ComboBox_ListIndex(CMB_TimeStepUnits, .TimeStepUnits, False, False, False)
		End With
	End Sub

	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		Dim Cancel As Boolean
		Dim StartSeconds, StopSeconds, StepSeconds As Single
		Dim Steps As Double

		CheckParameterMagnitude(TXT_StartTime, "Start Time", 0, magnitudeValueTypeEnum.magnitudeNoMinimum, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, True)
		CheckParameterMagnitude(TXT_StopTime, "Stop Time", 0, magnitudeValueTypeEnum.magnitudeNoMinimum, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, True)
		CheckParameterMagnitude(TXT_TimeStep, "Time Step", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
		CheckParameterMagnitude(TXT_Frequency, "Output Frequency", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
		If Cancel Then Exit Sub

		StartSeconds = CSingle(TXT_StartTime.Text, False, False) * Convert_To_seconds(CMB_TimeUnits.Text)
		StopSeconds = CSingle(TXT_StopTime.Text, False, False) * Convert_To_seconds(CMB_TimeUnits.Text)
		StepSeconds = CSingle(TXT_TimeStep.Text, False, False) * Convert_To_seconds(CMB_TimeStepUnits.Text)
		If Len(Trim(TXT_StopTime.Text)) = 0 Or StopSeconds <= StartSeconds Then
			MsgBox("The stop time must be after the start time.", MsgBoxStyle.Exclamation, AFTAppName)
			Exit Sub
		End If
		If StepSeconds <= 0 Or CInteger(TXT_Frequency.Text, False) < 1 Then
			MsgBox("The time step must be greater than zero and the output frequency at least 1.", MsgBoxStyle.Exclamation, AFTAppName)
			Exit Sub
		End If

		With TransientControl
			.StartTime = CSingle(TXT_StartTime.Text, False, False)
			.StopTime = CSingle(TXT_StopTime.Text, False, False)
			.TimeUnits = CMB_TimeUnits.Text
			.TimeStep = CSingle(TXT_TimeStep.Text, False, False)
			.TimeStepUnits = CMB_TimeStepUnits.Text
			.Frequency = CInteger(TXT_Frequency.Text, False)
			.StartTimeSeconds = StartSeconds
			.StopTimeSeconds = StopSeconds
			.TimeStepSeconds = StepSeconds
			' a whole number of steps, short of it only by the rounding of Singles, is counted whole
			Steps = (StopSeconds - StartSeconds) / StepSeconds
			.TotalTimeSteps = NearLong(Steps, NearRealNumbers(Steps, Math.Round(Steps)))
		End With
		' The output's times are shown in the decimals of the new time step.
		OUTPUT.UpdateTimeFormatting()
		FORMMDI(ChecklistEnum.checkListTransientControl) = True
		ModelSavedFlag = False

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

End Class
