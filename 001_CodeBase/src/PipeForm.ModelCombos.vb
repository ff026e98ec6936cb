' Pipe editing dialog handlers for the OK, same-as-previous and colour buttons and for combo boxes
' that drive geometry, friction, heat-transfer and unit choices. OK copies the form's working pipe
' (FormPipeObj) into the model's pipe (PipeObj(CurrentPipeIndex)), refreshes design-alert set
' membership and model status, and records PreviousPipeTag so that the same-as-previous button can
' copy that pipe later. Several unit combos keep the units that the matching text box is expressed
' in inside their Tag, so a value can be rescaled through feet from the old units to the new ones.
' Geometry and heat-transfer handlers share LoadFlag and LastHTModelType, so insulation data moves
' into or out of the heat-transfer grid only when the user, and not the loader, changes model
' families.
Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form
	
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		' Errors are swallowed only in EXE_Mode, so the wait cursor set below is still reset on
		' the way out; otherwise any error propagates to the caller.
		If EXE_Mode Then On Error Resume Next
		
		' A zero result from DataOnCloseOK keeps the dialog open and leaves the model pipe
		' untouched.
		Dim TestCompleteness As Integer = DataOnCloseOK
		If TestCompleteness = 0 Then Exit Sub
		
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			
			If UserCancelCheck Then Exit Sub
			
		End If
		
		Cursor.Current = Cursors.WaitCursor
		
		Call TransferPipeData()
		
		Dim IsPipeDefined As Boolean
		
		' The working copy is pushed into the real pipe before the label and definition state are
		' read from it, so both reflect the edited data.
		With PipeObj(CurrentPipeIndex)
			
			Call .CopyMeFrom(FormPipeObj, 2)
			
			IsPipeDefined = .IsPipeDefined(True)
			
			UpdateObjectLabel(PipeObj(CurrentPipeIndex).GoPipe)
			
			Call .UpdateLabel(True)
			
		End With
		' Set membership is rebuilt from scratch: the pipe's number is cleared from every alert
		' set, then its index is added back to each set listed on the pipe. A count of zero leaves
		' the pipe in no set.
		DesignAlertMgr.ClearObjTagFromAllSets((PipeObj(CurrentPipeIndex).Number))
		
		Dim NumDesignAlertsM1 As Integer = PipeObj(CurrentPipeIndex).NumDesignAlerts
		
		Dim DesignAlertIndex As Integer
		
		Dim j As Integer
		
		For j = 1 To NumDesignAlertsM1
			
			DesignAlertIndex = DesignAlertMgr.GetDAIndexFromSetID(PipeObj(CurrentPipeIndex).DesignAlertSetID(j))
			
			Call DesignAlertMgr.AddObjectIndexToDASet(CurrentPipeIndex, DesignAlertIndex)
			
		Next 
		
		' Model status is only touched for a graphics change on a pipe whose index is above zero.
		' The full AreAllObjDefined scan runs only when this pipe just became defined while the
		' global flag was still false.
		If GraphicsChange And CurrentPipeIndex > 0 Then
			
			Call SetModelStatus(False, False, True)
			
			If IsPipeDefined And Not FORMMDI.IsEverythingDefined Then
				
				FORMMDI.IsEverythingDefined = AreAllObjDefined
				
			End If
			
		End If
		
		' Material, size and type are remembered so the next new pipe can start from this one.
		If ParameterData.UseLastPipeAsDefault Then
			
			ParameterData.LastMaterial = FormPipeObj.Material
			ParameterData.LastSize = FormPipeObj.Size
			
			ParameterData.LastType = FormPipeObj.MaterialType
			
		End If
		
		Call ModelChangeEffect(False)
		
		' Read back by BTN_SameAsPrev_Click to find which pipe to copy.
		PreviousPipeTag = PipeObj(CurrentPipeIndex).Number
		
		PipeObj(CurrentPipeIndex).ScenarioName = ScenarioMgr.CurrentPathName
		
		ModelSavedFlag = False
		
		Cursor.Current = Cursors.Default
		
		' The result is set before Close so the caller sees OK.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		
		FORMMDI.UpdateStatusBarObjectInfo()
		
		Me.Close()
		
	End Sub
	
	Private Sub BTN_SameAsPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsPrev.Click
		
		' The stored pipe number is turned back into an array index before copying, because
		' indexes can differ from pipe numbers.
		Call CopyOtherPipe(PipeIndexFromTag(PreviousPipeTag), PreviousPipeTag)
		
	End Sub
	
	Private Sub BTN_SetColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetColors.Click
		
		Dim Response As System.Windows.Forms.DialogResult
		' The shared colour dialog from the main window is preloaded with the current colour, so
		' cancelling leaves LBL_PipeColor unchanged.
		Dim FDCMo10 As System.Windows.Forms.ColorDialog = FORMMDI.CMDialogColor
		
		FDCMo10.Color = LBL_PipeColor.BackColor
		
		FDCMo10.FullOpen = True
		
		Response = FDCMo10.ShowDialog
		
		If Response = Windows.Forms.DialogResult.Cancel Then
			
		Else
			
			LBL_PipeColor.BackColor = FDCMo10.Color
			
			'UPGRADE_NOTE: Object FDCMo10 may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			FDCMo10 = Nothing
			
		End If
		
	End Sub
	
	Private Sub CMB_ConductivityUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ConductivityUnits.SelectedIndexChanged
		
		' Headers are rewritten only for heat-transfer models 2 and 5, the same two models for
		' which insulation data is moved into GRD_HeatTransfer.
		Select Case CMB_HeatTransferModel.AFTListSelectedValue
			
			Case 2, 5
				
				GRD_HeatTransfer.TextMatrix(0, 3) = "Conductivity" & vbNewLine & AddParen(CMB_ConductivityUnits.Text)
		End Select
		
	End Sub
	
	Private Sub CMB_ConvectionCoefficientUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ConvectionCoefficientUnits.SelectedIndexChanged
		
		Select Case CMB_HeatTransferModel.AFTListSelectedValue
			
			Case 2, 5
				
				GRD_HeatTransfer.TextMatrix(0, 6) = "Convection" & vbNewLine & "Coefficient" & vbNewLine & AddParen(CMB_ConvectionCoefficientUnits.Text)
		End Select
		
	End Sub
	
	Private Sub CMB_FlowParameterType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowParameterType.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		
		' Unit lists for the initial flow box are reloaded per parameter type: 0 volumetric, 1
		' mass, 2 velocity; any other value leaves the list as it is.
		Select Case CMB_FlowParameterType.AFTListSelectedValue
			
			Case 0
				
				Call Load_VolumetricFlowRate_Units(CMB_InitialFlowUnits)
				
			Case 1
				
				Call Load_MassFlowRate_Units(CMB_InitialFlowUnits)
				
			Case 2
				
				Call Load_Velocity_Units(CMB_InitialFlowUnits)
		End Select
		
	End Sub
	
	Private Sub CMB_FrictionDatabase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FrictionDatabase.SelectedIndexChanged
		
		' Fires with no selection while the list is being rebuilt, so that case is ignored.
		If CMB_FrictionDatabase.SelectedIndex < 0 Then Exit Sub
		
		Dim MaterialIndex As Integer = CMB_Material.AFTListSelectedValue
		
		Dim SizeIndex As Integer
		
		' A missing size or type becomes -1, which fails the positive-index test below, so nothing
		' is filled in.
		If CMB_Size.SelectedItem Is Nothing Then
			
			SizeIndex = -1
			
		Else
			
			SizeIndex = CMB_Size.AFTListSelectedValue
			
		End If
		
		Dim TypeIndex As Integer
		
		If CMB_Type.SelectedItem Is Nothing Then
			
			TypeIndex = -1
			
		Else
			
			TypeIndex = CMB_Type.AFTListSelectedValue
			
		End If
		
		Dim TableIndex As Integer = CMB_FrictionDatabase.AFTListSelectedValue
		
		If MaterialIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
			
			Dim PipeTypeRef As CPipeType = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
			
			TXT_Friction.Text = ""
			
			' The friction type combo is rebuilt with the single model stored for this table, and
			' the friction box is disabled, so the value comes from the database.
			CMB_FrictionType.BindStart()
			CMB_FrictionType.AFTListAdd(GetRoughText(PipeTypeRef.FrictionModel(TableIndex)), PipeTypeRef.FrictionModel(TableIndex))
			CMB_FrictionType.BindEnd()
			
			CMB_FrictionType.SelectedIndex = 0
			
			Call EnableTextBox(TXT_Friction, False)
			
			Dim Change As Boolean
			Dim SolutionUnits As String
			Dim FloValue As Single
			
			If PipeTypeRef.FrictionModel(TableIndex) = FrictionTypeEnum.rghAbsolute Then
				
				' The stored value is scaled into feet by the factor for its own units and out of
				' feet by the factor for the preferred diameter units; factors of 1/12 and 304.8
				' would turn 0.06 into 1.524.
				FloValue = PipeTypeRef.FrictionValue(TableIndex) * Convert_To_Feet(PipeTypeRef.FrictionValueUnits(TableIndex)) * Convert_From_Feet(ParameterData.PreferredUnits(DIAMETER_UNITS))
				
				SolutionUnits = ParameterData.PreferredUnits(DIAMETER_UNITS)
				
				
				
				' If the preferred units are not yet in the list, they are added with value -1 and
				' selection is retried so the box shows the units of the converted value.
				Change = Change_ComboBox_ListIndex(CMB_FrictionUnits, SolutionUnits)
				
				If Change = False Then
					
					CMB_FrictionUnits.AFTListAdd(SolutionUnits, -1)
					Change = Change_ComboBox_ListIndex(CMB_FrictionUnits, SolutionUnits)
					
				End If
				
				TXT_Friction.Text = ToSTR(FloValue)
			ElseIf PipeTypeRef.FrictionModel(TableIndex) = FrictionTypeEnum.rghManning Then 
				
				FloValue = PipeTypeRef.FrictionValue(TableIndex) * Convert_To_s2_ft5(PipeTypeRef.FrictionValueUnits(TableIndex)) * Convert_From_s2_ft5(ParameterData.PreferredUnits(23))
				
				SolutionUnits = ParameterData.PreferredUnits(23)
				
				
				
				Change = Change_ComboBox_ListIndex(CMB_FrictionUnits, SolutionUnits)
				
				If Change = False Then
					
					CMB_FrictionUnits.AFTListAdd(SolutionUnits, -1)
					Change = Change_ComboBox_ListIndex(CMB_FrictionUnits, SolutionUnits)
					
				End If
				TXT_Friction.Text = ToSTR(FloValue)
				
			Else
				
				' For other friction models the table value is shown only when positive; zero or
				' negative leaves the box blank.
				If PipeTypeRef.FrictionValue(TableIndex) > 0 Then
					
					TXT_Friction.Text = ToSTR(PipeTypeRef.FrictionValue(TableIndex))
					
				Else
					
					TXT_Friction.Text = ""
					
				End If
				
				
				
			End If
			
			'UPGRADE_NOTE: Object PipeTypeRef may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			PipeTypeRef = Nothing
			
			If CMB_FrictionDatabase.Enabled = True And CMB_FrictionDatabase.Visible = True Then CMB_FrictionDatabase.Focus()
			
		End If
		
	End Sub
	
	Private Sub CMB_FrictionUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FrictionUnits.SelectedIndexChanged
		
		
		With CMB_FrictionUnits
			
			Dim CurrentUnits As String = .Text
			
			
			
			Dim FloValue As Single
			Dim OldUnits As String
			
			' Conversion only applies to a database value already shown; Tag holds the units that
			' value is currently expressed in.
			If OPT_FrictionDatabase_Database.Checked And IsMSTSelected() And Len(TXT_Friction.Text) > 0 Then
				
				CurrentUnits = .Text
				
				'UPGRADE_WARNING: Couldn't resolve default property of object .Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				OldUnits = .Tag
				
				FloValue = CSingle(TXT_Friction.Text, False, False)
				
				Dim CurrentUnitsExist As Boolean
				Dim OldUnitsExist As Boolean
				
				CurrentUnitsExist = UnitsExist(CurrentUnits)
				OldUnitsExist = UnitsExist(OldUnits)
				
				' If the new selection is not a known unit, Tag keeps the old units so the next
				' conversion still starts from the units the text is really in.
				If CurrentUnitsExist = False And OldUnitsExist = True Then
					
					CurrentUnits = OldUnits
					
				ElseIf CurrentUnitsExist = True And OldUnitsExist = True Then 
					
					Dim Value As Single
					
					' Both units are known, so the value is rescaled through feet, e.g. 2 with
					' factors 0.5 and 3 becomes 3.
					Value = FloValue * Convert_To_Feet(OldUnits) * Convert_From_Feet(CurrentUnits)
					
					TXT_Friction.Text = ToSTR(Value)
					
				End If
				
			End If
			
			'UPGRADE_WARNING: Couldn't resolve default property of object .Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			.Tag = CurrentUnits
			
		End With
		
	End Sub
	
	Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		
		' Both non-cylinder inputs are cleared on every geometry change, because their meaning and
		' units change with the geometry.
		TXT_NonCylinder1.Text = ""
		
		TXT_NonCylinder2.Text = ""
		
		' Enabling per geometry value: 0 disables both extra inputs, 3 enables only the first, and
		' 1, 2 and 4 enable both.
		Select Case Me.getGeometryIndex
			
			Case 0
				
				Call EnableTextBox(TXT_NonCylinder1, False)
				
				Call EnableTextBox(TXT_NonCylinder2, False)
				
				LBL_NonCylinder1.Enabled = False
				LBL_NonCylinder2.Enabled = False
				
				CMB_NonCylinder1Units.Enabled = False
				CMB_NonCylinder2Units.Enabled = False
				
			Case 3
				
				Call EnableTextBox(TXT_NonCylinder1, True)
				
				Call EnableTextBox(TXT_NonCylinder2, False)
				
				LBL_NonCylinder1.Enabled = True
				LBL_NonCylinder2.Enabled = False
				
				CMB_NonCylinder1Units.Enabled = True
				CMB_NonCylinder2Units.Enabled = False
				
			Case 1, 2, 4
				
				Call EnableTextBox(TXT_NonCylinder1, True)
				
				Call EnableTextBox(TXT_NonCylinder2, True)
				
				LBL_NonCylinder1.Enabled = True
				LBL_NonCylinder2.Enabled = True
				
				CMB_NonCylinder1Units.Enabled = True
				CMB_NonCylinder2Units.Enabled = True
		End Select
		
		' Labels and unit lists are set per geometry. The inner diameter box is editable only for
		' 0 and 3; for 1, 2 and 4 it is disabled, and its label reads Hydraulic Diameter.
		Select Case Me.getGeometryIndex
			
			Case 0
				
				LBL_InnerDiameter.Text = "Inner &Diameter:"
				
				Call Load_Diameter_Units(CMB_InnerDiameterUnits)
				
				Call EnableTextBox(TXT_InnerDiameter, True, False)
				
			Case 1
				
				LBL_NonCylinder1.Text = "&Outer Pipe ID:"
				
				LBL_NonCylinder2.Text = "Inn&er Pipe OD:"
				
				LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
				
				Call Load_Diameter_Units(CMB_NonCylinder1Units)
				
				Call Load_Diameter_Units(CMB_NonCylinder2Units)
				
				Call EnableTextBox(TXT_InnerDiameter, False, False)
				
			Case 2
				
				LBL_NonCylinder1.Text = "Flo&w Area:"
				
				LBL_NonCylinder2.Text = "W&etted Perimeter:"
				
				LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
				
				Call Load_Area_Units(CMB_NonCylinder1Units)
				
				Call Load_Diameter_Units(CMB_NonCylinder2Units)
				
				Call EnableTextBox(TXT_InnerDiameter, False, False)
				
			Case 3
				
				LBL_NonCylinder1.Text = "Coil Diameter:"
				
				LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
				
				Call Load_Diameter_Units(CMB_NonCylinder1Units)
				
				Call Load_Diameter_Units(CMB_NonCylinder2Units)
				
				Call EnableTextBox(TXT_InnerDiameter, True, False)
				
			Case 4
				
				LBL_NonCylinder1.Text = "Duct Width:"
				
				LBL_NonCylinder2.Text = "Duct Height:"
				
				LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
				
				Call Load_Diameter_Units(CMB_NonCylinder1Units)
				
				Call Load_Diameter_Units(CMB_NonCylinder2Units)
				
				Call EnableTextBox(TXT_InnerDiameter, False, False)
		End Select
		
		Dim OldIndex As String
		
		'UPGRADE_WARNING: Couldn't resolve default property of object .Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		OldIndex = CMB_Geometry.Tag
		
		' Tag holds the geometry value to compare against. On a change, the heat-transfer model is
		' switched to 0 and back so its change handler runs again and reconfigures the tab for the
		' new geometry.
		If CInteger(OldIndex) <> CMB_Geometry.AFTListSelectedValue Then
			
			If CMB_HeatTransferModel.AFTListSelectedValue = HeatTransferModelEnum.ModelPipeSegment Then
				
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(0)
				
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(HeatTransferModelEnum.ModelPipeSegment)
				
			ElseIf CMB_HeatTransferModel.AFTListSelectedValue = 5 Then 
				
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(0)
				
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(5)
				
			End If
			
		End If
		
		If HighlightOn Then
			
			Call ToggleHighlightTwice()
			
		End If
		
	End Sub
	
	Private Sub CMB_HeatTransferModel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_HeatTransferModel.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		' The area-ratio controls are hidden before anything else, so they stay hidden when no
		' model is selected.
		LBL_HTAreaRatio.Visible = False
		
		TXT_HTAreaRatio.Visible = False
		
		If CMB_HeatTransferModel.SelectedItem Is Nothing Then
			
			Exit Sub
			
		End If
		
		' The insulation count selection is captured before ConfigureHeatTransferTab runs, so it
		' can be restored during a load.
		Dim LastSelectedIndex As Integer = CMB_NumInsulations.SelectedIndex
		
		Call ConfigureHeatTransferTab((CMB_HeatTransferModel.AFTListSelectedValue))
		
		Select Case CMB_HeatTransferModel.AFTListSelectedValue
			
			Case 0, 1, 3, 4
				
				' Moving from either conduction model to a non-grid model pulls insulation data
				' back out of the grid, except during loading.
				If (LastHTModelType = HeatTransferModelEnum.ModelConductionSolid Or LastHTModelType = HeatTransferModelEnum.ModelConductionHollow) And Not LoadFlag Then
					
					Call TransferInsulationDataFromHTGrid()
					
				End If
				
			Case 2, 5
				
				' When the previous model already used the grid (pipe segment or 5), the data is
				' already there and nothing moves.
				If LastHTModelType = HeatTransferModelEnum.ModelPipeSegment Or LastHTModelType = 5 Then
					
				Else
					
					If Not LoadFlag Then
						
						Call TransferInsulationDataToHTGrid()
						
					Else
						
						' During loading, grid transfer is skipped and only the earlier insulation
						' count selection is restored.
						CMB_NumInsulations.AFTListSetSelectedItem((LastSelectedIndex))
						
					End If
					
				End If
		End Select
		
		If HighlightOn Then
			
			Call ToggleHighlightTwice()
			
		End If
		
		If IsHeatTransferModeled And Not LoadFlag Then
			
			Call CheckHeatTransferOnTab()
			
		End If
		
		' Must run last: the branches above compare against the model that was active before this
		' change.
		LastHTModelType = CMB_HeatTransferModel.AFTListSelectedValue
		
	End Sub
	
	Private Sub CheckAdditionalLossesOnTab()
		
		With TAB_FittingsAndLosses
			
			' Trimmed in place before the tab's icon is set from the loss data.
			.Text = Trim(TAB_FittingsAndLosses.Text)
			
			' For the equivalent-length loss methods, the icon depends on a positive total length;
			' for other methods it depends on the summary list having any entries.
			If (COMPDATA.SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Or COMPDATA.SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric) Then
				
				If CSingle(TXT_EquivLength_Total.Text, False, False) > 0 Then
					
					.ImageIndex = 0
					
				Else
					
					.ImageIndex = -1
					
				End If
				
			Else
				
				If LST_Summary.Items.Count > 0 Then
					
					.ImageIndex = 0
					
				Else
					
					.ImageIndex = -1
					
				End If
				
			End If
			
		End With
		
	End Sub
	
	Private Sub CMB_InnerDiameterUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InnerDiameterUnits.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		
		' Unknown unit text is ignored, leaving Tag at the last valid units.
		If UnitsExist(CMB_InnerDiameterUnits.Text) = False Then Exit Sub
		
		If Me.getGeometryIndex = GeometryEnum.coil Then
			
			If Len(TXT_NonCylinder1.Text) > 0 And Len(TXT_InnerDiameter.Text) > 0 Then
				
				' Tag, not Text, is used for the tube diameter because the box is still in the old
				' units at this point. The comparison is made in feet, so a tube at least as large
				' as the coil is rejected and cleared.
				If Convert_To_Feet(CStr(CMB_InnerDiameterUnits.Tag)) * CSng(TXT_InnerDiameter.Text) >= Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSng(TXT_NonCylinder1.Text) Then
					
					Dim ErrMsg As String
					
					ErrMsg = "A tube diameter greater than a coil diameter is not physically meaningful. Please"
					ErrMsg = ErrMsg & " select a tube diameter that is smaller than the coil diameter."
					
					Call MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					
					With TXT_InnerDiameter
						
						.Text = ""
						
						If .Visible = True And .Enabled = True Then .Focus()
						
					End With
					
				End If
				
			End If
			
		Else
			
			Call DiaChngEffect()
			
		End If
		
		With CMB_InnerDiameterUnits
			
			If Len(TXT_InnerDiameter.Text) > 0 Then
				
				' Rescaling applies when a material/size/type entry is selected or the geometry is
				' annulus, rectangle or coil. A missing old or new unit name clears the value
				' instead of guessing.
				If (IsMSTSelected = True) Or (Me.getGeometryIndex = GeometryEnum.annulus Or Me.getGeometryIndex = GeometryEnum.rectangle Or Me.getGeometryIndex = GeometryEnum.coil) Then
					
					Dim CurrentUnits, OldUnits As String
					Dim FloValue As Single
					
					CurrentUnits = .Text
					
					'UPGRADE_WARNING: Couldn't resolve default property of object .Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					OldUnits = .Tag
					
					FloValue = CSng(TXT_InnerDiameter.Text)
					
					Dim NewValue As Single
					
					If Len(OldUnits) > 0 And Len(CurrentUnits) > 0 Then
						
						NewValue = FloValue * Convert_To_Feet(OldUnits) * Convert_From_Feet(CurrentUnits)
						
						TXT_InnerDiameter.Text = ToSTR(NewValue)
						
					Else
						
						TXT_InnerDiameter.Text = ""
						
					End If
					
				End If
				
			End If
			
			'UPGRADE_WARNING: Couldn't resolve default property of object .Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			.Tag = CMB_InnerDiameterUnits.Text
			
		End With
		
	End Sub
	
	Private Sub CMB_Length_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Length.SelectedIndexChanged
		
	End Sub
	
	Private Sub CMB_LinkToPipe_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_LinkToPipe.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		
		If CMB_LinkToPipe.SelectedIndex >= 0 Then
			
			' The pipe number is read as the text before the first space of the entry, then mapped
			' to an array index.
			Dim NumFlag As String = Strings.Left(CMB_LinkToPipe.Text, InStr(CMB_LinkToPipe.Text, " ", CompareMethod.Text) - 1)
			
			Dim PipeIndex As Integer
			
			Dim PipeNumber As Integer
			
			PipeNumber = CInteger(NumFlag)
			
			
			PipeIndex = PipeIndexFromTag(PipeNumber)
			
			
			Dim PipeSizeRangeName As String = PipeObj(PipeIndex).PipeSizeRangeName
			
			' A linked pipe with a named size range selects that range in LST_SizeRanges when the
			' name is found; an unknown name leaves the selection unchanged.
			If EmptyString(PipeSizeRangeName) = False Then
				
				Dim RangeIndex As Integer
				
				RangeIndex = Find_ListBox_ListIndex(LST_SizeRanges, PipeSizeRangeName)
				
				If RangeIndex >= 0 Then
					
					LST_SizeRanges.SetSelected(RangeIndex, True)
					
				End If
				
			End If
			
		End If
		
	End Sub
End Class
