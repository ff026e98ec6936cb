' Event handlers for the orifice junction's specification window, defined as part of the form
' class, cover the base area, exit orifice and loss grids, the curve-fit dialog, graph axis, notes
' and the flashing constants button. Edited values are written into
' FormJctObj.SpecificJunctionType, and the dependent displays are then refreshed. Area changes
' call FindAreaDimensions and then UpdateLossValue. Curve edits call DisplaySpecWinCurveData with
' a mode number. The grids share the RowOnFocus/ColOnFocus pair and its Const counterpart to track
' the cell being edited. With Option Compare Text, string comparisons in this file ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Imports CodeBase.UNITS
Imports CodeBase.CONVERT
Imports CodeBase.COMPDATA
Imports CodeBase.JUNCTION

Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Clears the base area fields when nothing is selected. Otherwise the selected type decides
	''' whether the area box and its unit list are enabled, and which units are loaded. Whatever the
	''' branch, the area dimensions, the spec window and the loss value are refreshed afterwards.
	''' </summary>
	Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
		' With EXE_Mode set, a runtime error here, such as converting non-numeric flow area text,
		' skips to the next statement instead of stopping the handler.
		If EXE_Mode Then On Error Resume Next

        Dim tCMB_BaseAreaType = CMB_BaseAreaType
		
		If tCMB_BaseAreaType.SelectedItem Is Nothing Then
			
			CMB_UserBaseAreaUnits.BindStart()
			TXT_UserBaseArea.Text = ""
			
		Else
			
            ' Values 0 to 5 come from the list's own values, as labelled on each Case. Any other
            ' value changes no field, but the refresh steps below still run.
            Select Case CMB_BaseAreaType.AFTListSelectedValue
                
                Case 0, 1, 4, 5 'Hydraulic Grade Line/Pressure/Liquid Level/Gas Level
                    
                    'Disable and hide base area fields.  Otherwise, they may confuse the user
                    'or may be used if erroneously visible.
                    CMB_UserBaseAreaUnits.BindStart()
                    TXT_UserBaseArea.Text = ""
                    CMB_UserBaseAreaUnits.Enabled = False
                    EnableTextBox(TXT_UserBaseArea, False, True, False)
                    
                Case 2 'Area
                    
                    CMB_UserBaseAreaUnits.Enabled = True
                    EnableTextBox(TXT_UserBaseArea, True, True, False)
                    Load_Area_Units(CMB_UserBaseAreaUnits)
                    
                    'Enhancement 5494
                    If Len(TXT_FlowArea.Text) > 0 And OPT_FlowAreaType_Diameter.Checked Then
                        ' A flow diameter is copied as its area, pi D^2 / 4, in square feet.
                        TXT_UserBaseArea.Text = ToSTR(CSng((Convert_To_Feet(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)) ^ 2 * 3.1415927# / 4))
                        ' The area computed above is in square feet, so the unit list is set to
                        ' match. For example, a 1 ft diameter gives 1^2 × 3.1415927 / 4 = 0.7854
                        ' ft².
                        Change_ComboBox_ListIndex(CMB_UserBaseAreaUnits, "feet2", False, False, False)
                    ElseIf Len(TXT_FlowArea.Text) > 0 Then
                        'Value defined in flow area box, assign it to base area
                        'and select same units in base area tab.
                        TXT_UserBaseArea.Text = TXT_FlowArea.Text
                        ' Copies the unit name along with the text so the base area keeps the same
                        ' value-unit pair as the flow area.
                        Change_ComboBox_ListIndex(CMB_UserBaseAreaUnits, CMB_FlowAreaUnits.Text, False, False, False)
                    End If
                    'End of enhancement 5494
                    
                    With TXT_UserBaseArea
                        ' The cursor moves to the area box only when the box can take input.
                        If .Enabled And .Visible Then .Focus()
                    End With
                    
                Case 3 'Diameter
                    
                    CMB_UserBaseAreaUnits.Enabled = True
                    EnableTextBox(TXT_UserBaseArea, True, True, False)
                    Load_Diameter_Units(CMB_UserBaseAreaUnits)
                    
                    With TXT_UserBaseArea
                        If .Enabled And .Visible Then .Focus()
                    End With
                    
                Case Else
            End Select
		End If
		
		' Runs on every path, closing the bind opened on the clearing paths.
		CMB_UserBaseAreaUnits.BindEnd()

        tCMB_BaseAreaType = Nothing

		'Find what missing areas and or diameters are
		FindAreaDimensions()
		
		'Eventually pass ID to update graph control and
		'update loss calculations.
        SetBaseAreaOnSpecWindow(Me)
		' Runs after FindAreaDimensions so the loss calculation sees the completed area and
		' diameter values.
		UpdateLossValue()
		
		ToggleHighlightTwice()
		
	End Sub
	
	
	''' <summary>
	''' The checkbox enables or disables every control in the exit orifice frame. When checked, it
	''' fills the back pressure and temperature unit lists. When unchecked, it clears the back
	''' pressure. Then areas and loss are recomputed, and connected pipe labels are refreshed only
	''' for a junction with a positive index.
	''' </summary>
	Private Sub CHK_ExitOrifice_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ExitOrifice.CheckStateChanged
		If EXE_Mode Then On Error Resume Next
		
		EnableControlsInContainer((Me), FRM_ExitOrifice, CHK_ExitOrifice.CheckState = CheckState.Checked, False, True)
		
		'CHK_ExitOrifice.Value = 1 = Downstream Pipe Information is ON
		If CHK_ExitOrifice.CheckState = CheckState.Checked Then
			
			Load_Pressure_Units(CMB_BackPressureUnits)
			Load_Temperature_Units(CMB_BackTemperatureUnits)
			
		Else
			
			' Leaves no back pressure value behind while the frame is disabled.
			TXT_BackPressure.Text = ""
			
		End If
		
		'Find what missing areas and or diameters are
		FindAreaDimensions()
		
		'Update loss value.
		UpdateLossValue()
		
		If HighlightOn Then ToggleHighlightTwice()
		
		'Must update connected elements
		If CurrentJctIndex > 0 Then
			SetConnectedPipeLabels()
		End If
	End Sub
	
	''' <summary>
	''' A unit change alters what the entered base area means, so the loss is recalculated.
	''' </summary>
	Private Sub CMB_UserBaseAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_UserBaseAreaUnits.SelectedIndexChanged
		UpdateLossValue()
	End Sub
	
	
	''' <summary>
	''' Acts on the row's RowData type. For a flow or pressure parameter row, NewGridComboIndex is
	''' the picked list index. When it differs from the stored type, it is saved and the preferred
	''' units for that type are written into the row directly below, which is the units row. Those
	''' units are stored as well. Loss constant rows store the typed value into CurveFitConstant.
	''' The curve display is redrawn in mode 2, and also in mode 3 after a parameter change.
	''' </summary>
	Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
		' Resets the focus markers so the next BeforeEdit starts fresh.
		RowOnFocusConst = 0
		ColOnFocusConst = 0
		
		With GRD_Constants
			
			Select Case .RowData(eventArgs.Row)
				
				Case GridDataType.gridDataTypeFlowParameter
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                ' Row + 1 is the units row that belongs to this parameter row, so
                                ' the parameter and its units always change together.
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(4)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(5)
                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(3)
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                ' A Reynolds number has no units, so the units cell reads "None".
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End Select

                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If

					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					DisplaySpecWinCurveData((Me), FormJctObj, 3)
					
				Case GridDataType.gridDataTypeFlowUnits
					
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					
				Case GridDataType.gridDataTypePressureParameter
					
                    If FormJctObj.SpecificJunctionType.PressureType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.PressureType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.PressureType
                            Case PressureTypeEnum.TYPE_HGL
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(0)
                            Case PressureTypeEnum.TYPE_PRESSURE
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(11)
                        End Select
                        FormJctObj.SpecificJunctionType.PressureUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If

					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					DisplaySpecWinCurveData((Me), FormJctObj, 3)
					
				Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					
				Case Is >= GridDataType.GridDataTypeLossConstants
                    With FormJctObj.SpecificJunctionType
                        ' A graph maximum of zero or less falls back to 50, and the axis box is
                        ' updated to show it.
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50
                        If .MaxGraphX > 0 Then TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                    End With
                    ' The constant index is the row's offset from GridDataTypeLossConstants. For
                    ' example, RowData equal to GridDataTypeLossConstants + 2 stores into
                    ' CurveFitConstant(2).
                    FormJctObj.SpecificJunctionType.CurveFitConstant((.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants)) = CSingle(.Text)
					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					
			End Select
			
		End With
	End Sub
	
	''' <summary>
	''' Cancels editing in column 0 and in rows whose RowData is zero or negative, and clears the
	''' focus markers. For other cells, ComboList is emptied so a plain text editor appears. Column
	''' 1 parameter rows and unit rows then get a drop-down list instead. Unit rows receive their
	''' list for the currently stored flow or pressure type.
	''' </summary>
	Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        If (eventArgs.Col < 1) Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
        Else
            GRD_Constants.ComboList = ""
            If eventArgs.Col = 1 Then
                With GRD_Constants
                    Select Case .RowData(eventArgs.Row)
                        Case GridDataType.gridDataTypeFlowParameter
                            GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
                        Case GridDataType.gridDataTypeFlowUnits
                            'maybe flowtype should be part of constant data type
                            'flowtype should be current flowtype for current constant type
                            'I have to pass the constant index to the advisor because that's the constant
                            'column that I'm working with. Then the flowtype function will
                            'have to translate constant index to current flow index.
                            GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.FlowType, False, False)
                        Case GridDataType.gridDataTypePressureParameter
                            GRD_Constants.ComboList = GetGridPipeString((.RowData(eventArgs.Row)), 0, False, False)
                        Case GridDataType.gridDataTypePressureUnits
                            GRD_Constants.ComboList = GetGridPipeString((.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.PressureType, False, False)
                    End Select
                End With
            End If
        End If
	End Sub
	
	''' <summary>
	''' Opens the edit menu anchored to the clicked button, at its bottom-left corner.
	''' </summary>
	Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
		mEditGrid.Show((Sender), 0, CType(Sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
		' Passes the button itself as sender, so the menu is positioned under the button rather
		' than under the image.
		BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
	End Sub
	
	Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
		' Clearing the markers lets the next BeforeEdit record its cell again.
		RowOnFocus = 0
		ColOnFocus = 0
	End Sub
	
	Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
		
		' Only the first BeforeEdit after an edit finishes records the cell and starts the editor.
		' While the markers are non-zero, later calls do nothing.
		If (ColOnFocus = 0 And RowOnFocus = 0) Then
			ColOnFocus = eventArgs.Col
			RowOnFocus = eventArgs.Row
			GRD_LossMultiplier.EditCell()
		End If
	End Sub
	
	Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
		
	End Sub
	
	''' <summary>
	''' An empty entry is accepted, and a non-numeric entry is rejected with a message. Other values
	''' are copied to TXT_Check and range-checked by column. Column 1 is diameter, column 2 is
	''' multiplier and column 3 is loss coefficient. CheckParameterMagnitude reports a failure
	''' through BadMagnitude, and the edit is then cancelled.
	''' </summary>
	Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
		
		Dim BadMagnitude As Boolean
		Dim ErrMsg As String
		
		With GRD_LossMultiplier
			
			If Len(.EditText) = 0 Then
				'  Zero is OK.
			Else
				
				'  Check for numeric input.
				If Not IsNumeric(.EditText) Then
					ErrMsg = "Only real numbers are allowed."
					ErrMsg = ErrMsg & " Please enter a new value."
					MsgBox(ErrMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
					eventArgs.Cancel = True
					GoTo EventExitSub
				End If
				
				'  Initialize BadMagnitude.
				BadMagnitude = False
				
				'  Transfer value to check text box.
				TXT_Check.Text = .EditText
				
				'  Check value in check box.
				Select Case eventArgs.Col
					
					Case 1 'Diameter
						
	                    CheckParameterMagnitude(TXT_Check, "Diameter", 0, MagnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, MagnitudeValueTypeEnum.RESTRICTED_TO, BadMagnitude, False)
						
					Case 2 'Multiplier
						
	                    CheckParameterMagnitude(TXT_Check, "Multiplier", 0, MagnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, MagnitudeValueTypeEnum.RESTRICTED_TO, BadMagnitude, False)
						
					Case 3 'Minor Loss Coefficient
						
	                    ' The loss coefficient is checked only when the selected loss model option
	                    ' is 0 or 1. Under other models, column 3 accepts any number.
	                    Select Case GetOption(FRM_LossModel, -1)
	                        Case 0, 1 ' the Cd and K constant models (the options' Tags)
	                            ' The column 3 header text serves as the parameter name in the
	                            ' check.
	                            CheckParameterMagnitude(TXT_Check, (.TextMatrix(0, 3)), 0, MagnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, MagnitudeValueTypeEnum.RESTRICTED_TO, BadMagnitude, False)
	                    End Select
				
				End Select
				
				'  If bad magnitude then set into grid.
				If BadMagnitude Then
					eventArgs.Cancel = True
					GoTo EventExitSub
				End If
				
			End If
			
			' Reached only for an empty value or one that passed its checks.
			eventArgs.Cancel = False
			
		End With
		
EventExitSub: 
		
	End Sub
	
	Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
		GetNominalID((Me))
	End Sub
	
	Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click

		SpecWindowMultiplierScale(GRD_LossMultiplier, ("diameter"), 2, 3)

	End Sub
	
	Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit
		
	End Sub
	
	Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
		
        ' Rows 0 to 3 are not validated here.
        If eventArgs.Row < 4 Then Exit Sub
		
		Dim Index As Integer
		Dim ErrMsg As String
		Dim RowOffset As Integer
		
		With GRD_Constants
			
			'  Zero is OK.
			If Len(.EditText) = 0 Then
				' An empty constant is stored as "0" rather than left blank, so the AfterEdit
				' conversion always receives a number.
				.EditText = "0"
			ElseIf Not IsNumeric(.EditText) Then
				ErrMsg = "Only real numbers are allowed for constants."
				ErrMsg = ErrMsg & " Please enter a new constant."
				MsgBox(ErrMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
				eventArgs.Cancel = True
                Exit Sub
			End If
			
			RowOffset = .RowData(eventArgs.Row)
			Index = Int(RowOffset / 100)
			eventArgs.Cancel = False
			
		End With
	End Sub
	
	Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
		' A non-numeric axis value is ignored, and the graph is redrawn with the stored maximum.
		If IsNumeric(TXT_MaxAxisValue.Text) Then FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text)
		DisplaySpecWinCurveData((Me), FormJctObj, 0)
	End Sub
	
	''' <summary>
	''' Any selection in the list is cleared at once, so the list only displays its entries.
	''' </summary>
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		
        Dim tLST_Undefined = LST_Undefined

		If tLST_Undefined.AFTList.Count > 0 Then
            tLST_Undefined.SelectedIndex = -1
		End If

        tLST_Undefined = Nothing
		
	End Sub
	
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
		
		' The status list is rebuilt only when the last tab is shown.
		If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then UpdateStatusList()
		CheckOptionalDataOnTab()
		CheckDesignAlertsOnTab()
		
	End Sub
	
	Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
		If IsNumeric(TXT_MaxAxisValue.Text) Or Len(TXT_MaxAxisValue.Text) = 0 Then FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text)
		' Any change to the axis text enables the update button so the user can redraw.
		BTN_UpdateGraph.Enabled = True
	End Sub
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		' Sets the flag before closing so code run on close can tell the form was cancelled.
		Cancelled = True
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
	End Sub
	
	Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
		TXT_Notes.Text = ""
        ' Updates the notes tab to reflect whether notes are now present.
        CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))
	End Sub
	
	Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))
	End Sub
	
	
	''' <summary>
	''' Opens the curve-fit dialog modally with the current junction data. On any result other than
	''' OK, a temporary raw data set with no index and no points is dropped, and nothing is
	''' transferred. On OK, the dialog's data is copied back. The loss controls are then rearranged,
	''' the curve is redrawn and the graph tab is shown.
	''' </summary>
	Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
		If EXE_Mode Then On Error Resume Next

        ' Custom values are checked only outside form loading.
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList) 'v534
		'Turn off button flash
        Me.ButtonFlash(False)
		
		Dim ShowDialog As New CurveFitConfigurationForm
		Dim DialogResults As System.Windows.Forms.DialogResult
		
		ShowDialog.ShowJctData((Me), False)
		
		'load form
       DialogResults = ShowDialog.ShowDialog((Me))
       Me.BringToFront()

		If DialogResults <> System.Windows.Forms.DialogResult.OK Then
			With TempRawDataObj
				'If data set has no temp index and has no data
				If .TempObjIndex = 0 And .NumDataPoints = 0 Then
					'The set can safely be deleted
					TempRawDataObj = Nothing
				End If
			End With
			
			ShowDialog.Dispose()
			Exit Sub
		End If
		
		'After clicking ok transfer data
		'from the form to the junction data type.
        ShowDialog.XferJctDataFromForm(Me)
        ShowDialog.Dispose()
		
		'After transfer display new constant values
        LossControlArrangement((Me), 1)
        DisplaySpecWinCurveData((Me), FormJctObj, 0)
		TAB_Curve.SelectedTab = TAB_Curve_Graph
		
	End Sub
	''' <summary>
	''' While the button is visible, enabled and the form is not loading, each tick toggles its
	''' colour. The count rises only when switching to the flash colour. For example, with
	''' NumFlashes = 3 the button flashes three times over six ticks. On the seventh tick the count
	''' is reset, the timer stops and the normal colour is restored.
	''' </summary>
	Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
		
        With BTN_Constants
            If (.Visible And .Enabled And Not LoadFlag) Then
                If (ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes) Then
                    If (.BackColor = SystemColors.Control) Then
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
        End With

    End Sub

End Class
