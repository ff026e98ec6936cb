' Handles events of a curve-fit configuration form. It copies a fitted heat-rate curve into the
' junction of another form, shows help text for fluid properties, and keeps the data grid's column
' units and headers in step when a parameter type or units are picked from a grid combo. Unit
' changes end with UpdateGraph, UpdateEqn and SetConstantGridHeaders, so the graph, the equation
' and the constant headers follow. ButtonFlash and the TIM_ButtonFlash tick share
' ButtonFlashCount: ButtonFlash resets it and starts or stops the timer, and each tick counts
' flashes. Edits in the density and enthalpy pressure grids rewrite the matching column titles in
' GRD_Data.
#Region "Imports"
Option Strict Off

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Command
Imports EGIS.ShapeFileLib

Imports System.Drawing.Printing
Imports System.Math
#End Region

Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Copies this form's raw data and the curve fit held in grid column 2 into the junction object
	''' of SourceForm. TransferUnitsToRawDataObj must run before the copy so that RawDataObj carries
	''' the current units.
	''' </summary>
	Public Sub XferHexHeatRateDataFromForm(ByRef SourceForm As HexForm)
		Dim A As Integer
		Dim TargetRowIndex As Integer
		Dim TargetJct As Object 'JuncHexHeatRate
		Dim TargetSubHeader As String
		Dim TargetSubCategory_Renamed As Integer
		' In EXE_Mode a failing statement is skipped and the transfer goes on with the next one,
		' so one property the junction rejects does not stop the rest; outside EXE_Mode errors
		' propagate to the caller.
		If EXE_Mode Then On Error Resume Next
		
		' The wait cursor is put back to the default on the last line of the method.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Call TransferUnitsToRawDataObj()
		
		With SourceForm
			Call .TempHeatRawDataObj.CopyMeFrom(RawDataObj)
		End With
		
		' TargetJct is declared As Object, so every property set below is late-bound and resolved
		' at run time, which Option Strict Off allows.
		TargetJct = SourceForm.FormJctObj.SpecificJunctionType
		
		' Column 1 is expected to hold flow; its flow type and the units text from the GRDRowHead
		' row are copied only when the column is typed as volume/mass flow.
		TargetRowIndex = 1

		If ColDataType(TargetRowIndex) = colDataTypeEnum.colDataTypeVolMassFlow Then
			TargetJct.HeatRateFlowType = FlowType
			TargetJct.HeatRateFlowUnits = (GRD_Data.Cell(CellPropertySettings.flexcpText, GRDRowHead, TargetRowIndex))
		End If
		
		' TargetRowIndex stays 2 after this block, so the Select below always reads column 2's fit
		' constants, while the branch is picked by the junction's fit type, which is set here only
		' when column 2 is heat rate.
		TargetRowIndex = 2
		If ColDataType(TargetRowIndex) = colDataTypeEnum.colDataTypeHeatRate Then
			TargetJct.HeatRateCurveUnits = (GRD_Data.Cell(CellPropertySettings.flexcpText, GRDRowHead, TargetRowIndex))
			TargetJct.HeatRateCurveFitType = ColCurveFitConstants(TargetRowIndex).CurveFitType
		End If
		
		' For a polynomial, slots 0 to 4 are zeroed first so a shorter fit leaves no older higher
		' terms. For example, NumConstants 3 fills slots 0 to 2 and leaves 3 and 4 at zero. XY
		' interpolation stores a count of 0, and any other fit type leaves the count and constants
		' as they were.
		Select Case TargetJct.HeatRateCurveFitType
			Case curvefittypeEnums.curvefittypePolynomial
				TargetJct.NumHeatRateCurveFitConsts = ColCurveFitConstants(TargetRowIndex).NumConstants
				For A = 0 To 4
					TargetJct.HeatRateCurveFitConstant(A) = 0
				Next A
				For A = 0 To ColCurveFitConstants(TargetRowIndex).NumConstants - 1
					TargetJct.HeatRateCurveFitConstant(A) = ColCurveFitConstants(TargetRowIndex).ConstVal(A)
				Next A
			Case curvefittypeEnums.curvefittypeXYInterpolation
				TargetJct.NumHeatRateCurveFitConsts = 0
		End Select
		
		' The graph limit is copied whatever the fit type; clearing TargetJct drops only this
		' local reference to the junction.
		TargetJct.HeatRateMaxGraphX = mvarMaxGraphX
		TargetJct = Nothing
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Starts or stops the flashing of BTN_Create. Every call resets ButtonFlashCount, so a
	''' restarted flash counts from zero. When NumFlashes is 0 the call returns at once, even for
	''' False, and leaves the timer and the color as they are.
	''' </summary>
	Private Sub ButtonFlash(ByRef State As Boolean)
		If COMPDATA.GeneralPref.NumFlashes = 0 Then Exit Sub
		ButtonFlashCount = 0
		
		With TIM_ButtonFlash
			' Only a True call with the timer stopped starts it, at 250 ms per tick. A True call
			' while it already runs falls to the Else branch and stops it, as does any False call,
			' which also restores the normal button color.
			If State = True And .Enabled = False Then
				.Interval = 250
				.Enabled = True
			Else
				.Enabled = False
				BTN_Create.BackColor = System.Drawing.SystemColors.Control
			End If
		End With
	End Sub
	
	Private Sub BTN_Create_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Create.Leave
		ButtonFlash(False)
	End Sub
	
	Private Sub BTN_DensityInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DensityInfo.Click
		Dim Message As String
		' The help text is built by concatenation; each vbNewLine pair ends a paragraph, and the
		' message box is titled with AFTAppName.
		Message = "The density is a REQUIRED fluid property, used for gas thermodynamic calculations in a fluid."
		
		Message = Message & " Five density models are available. " & vbNewLine & vbNewLine
		
		Message = Message & "Method #1, the Ideal Gas method, does not require any information on density."
		Message = Message & " It uses the molecular weight of the gas and the local pressure and temperature." & vbNewLine & vbNewLine
		
		Message = Message & "Method #2, the Redlich-Kwong method, employs critical property data entered as constants above." & vbNewLine & vbNewLine
		
		Message = Message & "Method #3, the Three-Parameter method, uses critical property data and the acentric factor entered as constants above." & vbNewLine & vbNewLine
		
		Message = Message & "Method #4 uses a constant compressibility factor, Z, entered above." & vbNewLine & vbNewLine
		
		Message = Message & "Method #5 uses a 1-D or 2-D table entered in the table area above."
		Message = Message & " This allows the density dependence on temperature and pressure to be accounted for."
		
		MsgBox(Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, AFTAppName)
	End Sub
	
	Private Sub BTN_EditDensityPressures_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditDensityPressures.Click
		' CurrentEditGrid tells the handlers of the shared mEditGrid menu which pressure grid to
		' act on. The menu opens at the button's lower left corner, since the y offset is the
		' button's height. The cast needs eventSender to be a Button, which is why the picture
		' handlers pass the button itself.
		CurrentEditGrid = EditGridEnum.editgridPressDensity
		mEditGrid.Show(eventSender, 0, CType(eventSender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub BTN_EditEnthalpyPressures_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditEnthalpyPressures.Click
		' Same as the density version, with the enthalpy pressure grid as the target.
		CurrentEditGrid = EditGridEnum.editgridPressEnthalpy
		mEditGrid.Show(eventSender, 0, CType(eventSender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub BTN_EnthalpyInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EnthalpyInfo.Click
		Dim Message As String
		' Three paragraphs follow the introduction, one for each enthalpy method named in it.
		Message = "The enthalpy is a REQUIRED fluid property, used for energy balance calculations in a fluid."
		
		Message = Message & " Three enthalpy models are available. At minimum, you need to provide reference conditions (used for Method #1)."
		Message = Message & " For simple calculations with relatively small pressure variations, Method #1 is generally sufficient." & vbNewLine & vbNewLine
		
		Message = Message & "Method #1, the Reference Enthalpy method, requires entry of an enthalpy and its corresponding temperature in the Reference Conditions area."
		Message = Message & " This is a more limited form of Method #2." & vbNewLine & vbNewLine
		
		Message = Message & "Method #2, the Generalized Enthalpy method, employs critical property data."
		Message = Message & " The Reference Conditions are required to determine a generalized enthalpy." & vbNewLine & vbNewLine
		
		Message = Message & "Method #3 uses a 1-D or 2-D table entered in the table area above."
		Message = Message & " This allows the enthalpy dependence on temperature and pressure to be accounted for."
		
		MsgBox(Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, AFTAppName)
	End Sub
	
	Private Sub BTN_FluidConstantsInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FluidConstantsInfo.Click
		Dim Message As String
		' Unlike the other help texts this one is a single paragraph with no line breaks.
		Message = "The molecular weight is a REQUIRED fluid property, while all others above are optional."
		
		Message = Message & " The compressibility factor, Z, is used as a direct correction of the equation of state."
		Message = Message & " The critical pressure, temperature and acentric factor are used in more sophisticated equation of state models."
		
		MsgBox(Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Information, AFTAppName)
	End Sub
	
	Private Sub GRD_Data_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.AfterEdit
		' Any completed cell edit in the data grid marks the configuration as being edited.
		PumpConfigDataStatus = ConfigStatus.statusEditing
	End Sub
	
	''' <summary>
	''' Applies a choice made in a GRD_Data combo. On the parameter-type rows it sets the form's
	''' FlowType, PressureType or PowerType and resets that column's units to the preferred units in
	''' COMPDATA. On the units row it stores the new units in ColUnits and passes them to linked
	''' columns or to the property objects. A choice equal to the current cell text exits at once,
	''' so nothing below reruns.
	''' </summary>
	Private Sub GRD_Data_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.ComboCloseUp
		Dim TempStr As String
		Dim ColIndex As Integer
		Dim PreferredUnitIndex As Integer
		Dim PreferredUnits As String
		Dim NewUnits As String
		Dim Ucol As Integer
		Dim URow_Renamed As Integer
		Dim NoEdit As Boolean
		Dim TempInt As Integer
		Dim i_Renamed As Integer
		Dim j As Integer
		If EXE_Mode Then On Error Resume Next
		
		With GRD_Data
			If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
			
			TempStr = .EditText
			' The choice is written into the cell before the branches below, because they read the
			' new type back through the cell's text; without it they would see the old value.
			.TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText
			
			Select Case eventArgs.Row
				Case GRDRowFlowHead, GRDRowPresTempHead, GRDRowPowerHead
					Select Case mvarFormUsageType
						Case formusageEnum.formusagePump
							
							Select Case ColDataType(eventArgs.Col)
								
								Case colDataTypeEnum.colDataTypeVolMassFlow
									Me.FlowType = Me.GetFlowTypeFromComboText((.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
									' FlowParameterUnitType maps the flow type to an index into
									' PreferredUnits. For flow type 3 no lookup is made and the
									' units cell is left blank.
									PreferredUnitIndex = FlowParameterUnitType(FlowType)
									
									If FlowType <> 3 Then
										PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
										.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									Else
										PreferredUnits = ""
										.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									End If
									
									LBL_RunOutUnits.Text = PreferredUnits
									' The AOR flow label is kept in step only when
									' EnableMisaVoFeatures is on.
									If EnableMisaVoFeatures Then LBL_AORFlowUnits.Text = "Flow Units: " & PreferredUnits
									' ColUnits is indexed by grid column, so the flow column is
									' found by its data type before its units are stored.
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
									ColUnits(ColIndex) = PreferredUnits
									
									' The BEP units label follows the flow units only while the
									' user-specified BEP option is checked.
									If OPT_BEP_UserSpecified.Checked Then
										LBL_BEPUnits.Text = ColUnits(ColIndex)
									End If
									
								Case colDataTypeEnum.colDataTypeHeadPressure
									Me.PressureType = Me.GetPressureTypeFromComboText((.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
									PreferredUnitIndex = PressureParameterUnitType(PressureType)
									PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
									ColUnits(ColIndex) = PreferredUnits
									' The curve-fit list entry is renamed to match the pressure
									' type; the pump passes 1 as the second argument of
									' PressureParameterText, while the non-pump junction branch
									' passes 0.
									LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeHeadPressure)).Name = _
									JUNCTION.PressureParameterText(PressureType, 1, 0, False)
									LST_CurveFitComponents.Refresh()
								' Picking an NPSH type changes nothing here; the NPSH units follow
								' the head/pressure units through the units-row branch below.
								Case colDataTypeEnum.colDataTypeNPSH
								Case colDataTypeEnum.colDataTypeEffPower
									Me.PowerType = Me.GetPowerTypeFromComboText((.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
									PreferredUnitIndex = EfficiencyParameterUnitType(PowerType)
									PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									
									LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeEffPower)).Name = _
									JUNCTION.EfficiencyParameterText(PowerType, 0)
									' The graph tabs start at index 3, so the tab is found by
									' adding the graph index of the efficiency/power data to 3.
									Me.TAB_Data.TabPages(3 + GetGraphIndexForType(colDataTypeEnum.colDataTypeEffPower)).Text = "  " & JUNCTION.EfficiencyParameterText(PowerType, 0) & " Graph  "
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower)
									ColUnits(ColIndex) = PreferredUnits
									LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeEffPower)).Name = _
									JUNCTION.EfficiencyParameterText(PowerType, 0)
									LST_CurveFitComponents.Refresh()
									With DataChartDefinition(2)
										' PowerType 1 titles the chart as power and 0 as
										' efficiency; any other value leaves the caption and title
										' unchanged.
										Select Case PowerType
											Case 1
												.TabCaption = "Power Graph"
												.Title = "Power"
											Case 0
												.TabCaption = "Efficiency Graph"
												.Title = "Efficiency"
										End Select
									End With
							End Select
							' The reference density frame is refreshed after a type change only
							' for pumps and non-pump junctions.
							Call SetRefDensityFrame()
						Case formusageEnum.formusageNonPumpJct
							
							Select Case ColDataType(eventArgs.Col)
								Case colDataTypeEnum.colDataTypeVolMassFlow
									Me.FlowType = Me.GetFlowTypeFromComboText((.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
									PreferredUnitIndex = FlowParameterUnitType(FlowType)
									
									If FlowType <> 3 Then
										PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
										.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									Else
										PreferredUnits = ""
										.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									End If
									
									LBL_RunOutUnits.Text = PreferredUnits
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
									ColUnits(ColIndex) = PreferredUnits
									
								Case colDataTypeEnum.colDataTypeHeadPressure
									Me.PressureType = Me.GetPressureTypeFromComboText((.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
									PreferredUnitIndex = PressureParameterUnitType(PressureType)
									PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									
									.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
									ColUnits(ColIndex) = PreferredUnits
									LST_CurveFitComponents.AFTList(GetCurveFitIndexForType(colDataTypeEnum.colDataTypeHeadPressure)).Name = _
									JUNCTION.PressureParameterText(PressureType, 0, 0, False)
									LST_CurveFitComponents.Refresh()
							End Select
							Call SetRefDensityFrame()
						' For the property usages and the special valve a type change sets nothing
						' here, but the graph and the equation are still refreshed below.
						Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties
						Case formusageEnum.formusageSpecialValve
						Case formusageEnum.formusageHexHeatRate
							Select Case ColDataType(eventArgs.Col)
								Case colDataTypeEnum.colDataTypeVolMassFlow
									Me.FlowType = Me.GetFlowTypeFromComboText((.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
									PreferredUnitIndex = FlowParameterUnitType(FlowType)
									PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow)
									ColUnits(ColIndex) = PreferredUnits
								Case colDataTypeEnum.colDataTypeHeatRate
									' Heat rate has no type mapping, so its preferred units come
									' from a fixed index.
									PreferredUnitIndex = 25
									PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeHeatRate)
									ColUnits(ColIndex) = PreferredUnits
							End Select
						Case formusageEnum.formusageReliefValve
							Select Case ColDataType(eventArgs.Col)
								Case colDataTypeEnum.colDataTypeHeadPressure
									Me.PressureType = Me.GetPressureTypeFromComboText((.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)))
									PreferredUnitIndex = PressureParameterUnitType(PressureType)
									PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure)
									ColUnits(ColIndex) = PreferredUnits
								Case colDataTypeEnum.colDataTypeCvVariable
									' Cv and Kv also take their preferred units from fixed
									' indices, one for each.
									PreferredUnitIndex = 31
									PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeCvVariable)
									ColUnits(ColIndex) = PreferredUnits
								Case colDataTypeEnum.colDataTypeKvVariable
									PreferredUnitIndex = 40
									PreferredUnits = COMPDATA.ParameterData.PreferredUnits(PreferredUnitIndex)
									.Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col) = PreferredUnits
									ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeKvVariable)
									ColUnits(ColIndex) = PreferredUnits
							End Select
							
							
					End Select
					
					' The graph and the equation are redrawn after every type change, for every
					' usage type.
					Call UpdateGraph()
					Call UpdateEqn()
					
				Case GRDRowHead
					NewUnits = .Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col)
					' ColUnits takes the choice only when CommonStrings.UnitsExist accepts it; the
					' cell keeps the chosen text either way.
					If CommonStrings.UnitsExist(NewUnits) Then ColUnits(eventArgs.Col) = NewUnits
					Select Case mvarFormUsageType
						Case formusageEnum.formusagePump
							' For a pump, the NPSH column mirrors the head/pressure units, in both
							' ColUnits and its header cell.
							If ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeHeadPressure Then
								ColIndex = GetGridColForDataType(colDataTypeEnum.colDataTypeNPSH)
								ColUnits(ColIndex) = NewUnits
								.Cell(CellPropertySettings.flexcpText, GRDRowHead, ColIndex) = NewUnits
							ElseIf ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeVolMassFlow Then 
								LBL_RunOutUnits.Text = NewUnits
								If EnableMisaVoFeatures Then LBL_AORFlowUnits.Text = "Flow Units: " & NewUnits
								If OPT_BEP_UserSpecified.Checked Then
									LBL_BEPUnits.Text = NewUnits
								End If
							End If
						Case formusageEnum.formusageInsulationProperties
							' A ColPropertyObjIndex of 0 or more is the property slot of this
							' column in the object. A negative index means the column is no
							' property, and only a temperature column then sets the object's
							' TemperatureUnits.
							If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
								mvarInsulationObj.PropertyUnits(ColPropertyObjIndex(eventArgs.Col)) = .Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col)
							ElseIf ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then 
								mvarInsulationObj.TemperatureUnits = .Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col)
							End If
						Case formusageEnum.formusagePipeProperties
							If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
								mvarMaterialObj.PropertyUnits(ColPropertyObjIndex(eventArgs.Col)) = .Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col)
							ElseIf ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then 
								mvarMaterialObj.TemperatureUnits = .Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col)
							End If
						Case formusageEnum.formusageFluidProperties 
							If ColPropertyObjIndex(eventArgs.Col) >= 0 Then
								mvarFluidObj.PropertyUnits(ColPropertyObjIndex(eventArgs.Col)) = .Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col)
								' All ten density or enthalpy table columns share one unit. For
								' example, a change at FirstEnthalpyCol + 3 copies the units to
								' the other nine columns from FirstEnthalpyCol to FirstEnthalpyCol
								' + 9, while only the edited column's slot in mvarFluidObj is
								' written.
								Select Case ColDataType(eventArgs.Col)
									Case colDataTypeEnum.colDataTypeEnthalpyTable
										For i_Renamed = FirstEnthalpyCol To (FirstEnthalpyCol + 9)
											If i_Renamed <> eventArgs.Col Then
												ColUnits(i_Renamed) = NewUnits
												.Cell(CellPropertySettings.flexcpText, GRDRowHead, i_Renamed) = NewUnits
											End If
										Next 
									Case colDataTypeEnum.colDataTypeDensityTable
										For i_Renamed = FirstDensityCol To (FirstDensityCol + 9)
											If i_Renamed <> eventArgs.Col Then
												ColUnits(i_Renamed) = NewUnits
												.Cell(CellPropertySettings.flexcpText, GRDRowHead, i_Renamed) = NewUnits
											End If
										Next 
								End Select
							ElseIf ColDataType(eventArgs.Col) = colDataTypeEnum.colDataTypeTemperature Then 
								mvarFluidObj.TemperatureUnits = .Cell(CellPropertySettings.flexcpText, GRDRowHead, eventArgs.Col)
							End If
						Case formusageEnum.formusageSolidProperties
						Case formusageEnum.formusageNSLBinghamPlastic
							' For a Bingham plastic the units go to ColUnits of the column two
							' places to the right; no header cell is changed.
							ColUnits(eventArgs.Col + 2) = NewUnits
					End Select
					Call UpdateGraph()
					Call UpdateEqn()
					
			End Select
			
			' Constant headers are rebuilt after any combo change that passes the early exit,
			' including rows that match no case above.
			Call SetConstantGridHeaders()
			
			PumpConfigDataStatus = ConfigStatus.statusEditing
			
		End With
	End Sub
	
	Private Sub GRD_FluidConstants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FluidConstants.BeforeEdit
		
		' The ComboList is cleared first so that cells without units edit as plain text. Only
		' column 1 and rows 3 and 4 of column 2 can be edited, and those two rows get unit combos
		' from UNITS.
		GRD_FluidConstants.ComboList = ""
		
		If eventArgs.Col = 1 Or (eventArgs.Col = 2 And eventArgs.Row = 4) Or (eventArgs.Col = 2 And eventArgs.Row = 3) Then
		Else
			eventArgs.Cancel = True
			Exit Sub
		End If
		
		With GRD_FluidConstants
			Select Case eventArgs.Col
				Case 2
					Select Case eventArgs.Row
						Case 1, 2, 5
							eventArgs.Cancel = True
						Case 3
							.ComboList = UNITS.GetGridComboUnitString(6)
						Case 4
							.ComboList = UNITS.GetGridComboUnitString(7)
					End Select
			End Select
		End With
	End Sub
	
	Private Sub GRD_FluidConstants_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FluidConstants.ComboCloseUp
		Dim TempStr As String
		
		With GRD_FluidConstants
			If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
			
			TempStr = .EditText
			' Commits the chosen text to the cell; an unchanged choice exits first.
			.TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText
			
		End With
	End Sub
	
	Private Sub GRD_FluidConstants_StartEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FluidConstants.StartEdit
	End Sub
	
	Private Sub GRD_MeshData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MeshData.AfterEdit
		
		' The D50 and D85 values are recomputed from the mesh grid after every edit.
		Call UpdateD50D85FromGrid()
		
	End Sub
	
	Private Sub GRD_MeshData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MeshData.BeforeEdit
		
		' Only column 2 can be edited; every other cell's edit is cancelled before it starts.
		If eventArgs.Col = 2 Then
		Else
			eventArgs.Cancel = True
		End If
		
	End Sub
	
	Private Sub GRD_MeshData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_MeshData.ValidateEdit
		
		' An empty percentage leaves the mesh size out of the distribution; other text must be a number.
		With GRD_MeshData
			If Len(.EditText) > 0 And Not IsNumeric(.EditText) Then
				MsgBox("Only real numbers are allowed. Please enter a new value.", MsgBoxStyle.Exclamation, AFTAppName)
				eventArgs.Cancel = True
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' A pressure of the fluid's density or enthalpy table is the title of its column in the data
	''' grid (row 1 of the pressure grid titles the first density or enthalpy column).
	''' </summary>
	Private Sub GRD_PressDensity_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PressDensity.AfterEdit
		' Row r of the pressure grid titles column FirstDensityCol + r - 1, so an edit in row 3
		' retitles FirstDensityCol + 2 with the text GetColDataTypeStringForCol builds for that
		' column.
		GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, FirstDensityCol + eventArgs.Row - 1) = GetColDataTypeStringForCol(FirstDensityCol + eventArgs.Row - 1, True)
	End Sub
	
	Private Sub GRD_PressEnthalpy_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PressEnthalpy.AfterEdit
		' Works like the density handler: row r retitles column FirstEnthalpyCol + r - 1.
		GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, FirstEnthalpyCol + eventArgs.Row - 1) = GetColDataTypeStringForCol(FirstEnthalpyCol + eventArgs.Row - 1, True)
	End Sub
	
	Private Sub LST_CurveFitType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_CurveFitType.SelectedIndexChanged
		' UpdateEqn reads the selected fit type, so a cleared selection is passed over. As with the
		' curve order, a new fit type moves the status only from NONE to Editing.
		If LST_CurveFitType.SelectedIndex < 0 Then Exit Sub
		If mvarPumpConfigDataStatus = ConfigStatus.statusNONE Then mvarPumpConfigDataStatus = ConfigStatus.statusEditing
		UpdateEqn()
	End Sub
	
	Private Sub CurveFitConfigurationForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' F1 runs the Help button's click handler directly, with the button as the sender.
		If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
			BTN_Help_Click(BTN_Help, New System.EventArgs())
		End If
	End Sub
	
	' The arrow pictures on the Edit Table buttons open the buttons' menus.
	Private Sub PIC_EditDensityPressures_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_EditDensityPressures.Click
		BTN_EditDensityPressures_Click(BTN_EditDensityPressures, eventArgs)
	End Sub
	
	Private Sub PIC_EditEnthalpyPressures_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_EditEnthalpyPressures.Click
		BTN_EditEnthalpyPressures_Click(BTN_EditEnthalpyPressures, eventArgs)
	End Sub
	
	''' <summary>
	''' Flashes the Create button that ButtonFlash started, GeneralPref.NumFlashes times.
	''' </summary>
	Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
		' Each tick toggles the color, and a flash is counted when the button turns to FlashColor.
		' With NumFlashes 3, ticks 1, 3 and 5 flash and ticks 2, 4 and 6 restore the color. On
		' tick 7 the count is no longer below 3, so ButtonFlash(False) stops the timer, about 1.75
		' s after the start.
		With BTN_Create
			' While the button is hidden, disabled or LoadFlag is set, ticks do nothing but the
			' timer keeps running, so flashing resumes once the button is usable again.
			If .Visible And .Enabled And Not LoadFlag Then
				If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
					If .BackColor = System.Drawing.SystemColors.Control Then
						ButtonFlashCount = ButtonFlashCount + 1
						.BackColor = FlashColor
					Else
						.BackColor = System.Drawing.SystemColors.Control
					End If
				Else
					ButtonFlash(False)
				End If
			End If
		End With
	End Sub
	
End Class
