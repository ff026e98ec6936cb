' Handles pump form events for the submerged-pump option and for the transient four-quadrant and
' torque settings. Checking the submerged box enables its frame and picks the head or pressure
' option to match the model's pressure type. It also moves the control type off suction head or
' suction pressure onto volumetric flow. Unchecking clears the submerged pressure and re-allows
' those suction options. The four-quadrant source list is owner-drawn, and a torque unit change
' rebuilds the transient grid headers.
Option Compare Text

Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
#Region "Dimensions and variable declarations"
#End Region

    Private Sub CHK_SubmergedPump_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_SubmergedPump.CheckStateChanged
		If EXE_Mode Then On Error Resume Next
		EnableControlsInContainer(Me, FRM_SubmergedPump, CBool(CHK_SubmergedPump.CheckState = System.Windows.Forms.CheckState.Checked), False, True)
		If CHK_SubmergedPump.CheckState = System.Windows.Forms.CheckState.Checked Then
			If ParameterData.PressureType = PressureTypeEnum.PressureTypeHead Then
				OPT_SubmergedPressureType_Head.Checked = True
			Else
				OPT_SubmergedPressureType_Pressure.Checked = True
			End If
			With TXT_SubmergedPressure
				If .Enabled And .Visible Then
					.Focus()
				End If
			End With
			Load_Temperature_Units(CMB_SubmergedTemperatureUnits)
			' While submerged, a suction head or suction pressure control switches to volumetric
			' flow, and the old setpoint text is cleared rather than carried over to the flow
			' control.
			If OPT_ControlType_SuctionHead.Checked Then
				OPT_ControlType_VolumetricFlow.Checked = True
				TXT_ControlSetpoint.Text = ""
			ElseIf OPT_ControlType_SuctionPressure.Checked Then 
				OPT_ControlType_VolumetricFlow.Checked = True
				TXT_ControlSetpoint.Text = ""
			End If
			OPT_ControlType_SuctionHead.Enabled = False
			OPT_ControlType_SuctionPressure.Enabled = False
		Else
			TXT_SubmergedPressure.Text = ""
			OPT_ControlType_SuctionHead.Enabled = True
			OPT_ControlType_SuctionPressure.Enabled = True
		End If
		' Highlighting and pipe labels are refreshed after every toggle; labels are refreshed only
		' when CurrentJctIndex is above zero.
		If HighlightOn Then ToggleHighlightTwice()
		If CurrentJctIndex > 0 Then SetConnectedPipeLabels()
	End Sub

	Private Sub CMB_FourQuadDataSource_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles CMB_FourQuadDataSource.DrawItem

		' DrawItem passes an index of -1 when there is no item to draw, for example on an empty
		' list, so nothing is drawn then.
		If e.Index < 0 Then Exit Sub
		Dim RedBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
		Dim BlackBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)

		Dim ItemString As String
		With CMB_FourQuadDataSource
			ItemString = .Items.Item(e.Index).Name
			e.DrawBackground()

              ' The four speed-based models are drawn in blue and every other source in black,
              ' with the text placed at the top-left of the item bounds.
              Select Case .Items.Item(e.Index).Value
                Case PumpFourQuadModelEnum.PumpFourQuadModelSpeed00810,
                    PumpFourQuadModelEnum.PumpFourQuadModelSpeed01320,
                    PumpFourQuadModelEnum.PumpFourQuadModelSpeed01490,
                    PumpFourQuadModelEnum.PumpFourQuadModelSpeed01565
                  e.Graphics.DrawString(ItemString, Me.Font, RedBrush, CSng(e.Bounds.X), CSng(e.Bounds.Y))

                Case Else
                  e.Graphics.DrawString(ItemString, Me.Font, BlackBrush, CSng(e.Bounds.X), CSng(e.Bounds.Y))
              End Select
 
		End With
		' Both brushes are created on each draw call, so they are disposed here to release their
		' GDI handles.
		RedBrush.Dispose()
		BlackBrush.Dispose()

	End Sub

	Private Sub CMB_FourQuadDataSource_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FourQuadDataSource.SelectedIndexChanged

	End Sub


Private Sub CMB_TorqueUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_TorqueUnits.SelectedIndexChanged
		' The header rebuild is skipped while LoadFlag is True, so setting units during form
		' loading does not rebuild the headers.
		If LoadFlag <> True Then
     LoadTransientGridHeaders()
		End If

	End Sub

 
Private Sub CMB_TransientModel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_TransientModel.SelectedIndexChanged

	End Sub
End Class
