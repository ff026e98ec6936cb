' Both methods render a heat exchanger junction's model-data parameters, chosen by numeric IDs, as
' display text. FillJctTypeMDGrid appends tab-prefixed cells to a caller-owned StringBuilder for
' one row. GetMDParameterValue returns a single value: a string for most IDs, or a Tuple of
' caption and RawDataSet when the parameter is backed by table data. Both select on the same IDs
' and read the same fields (LossType, HexType, unit indices, transient data), so a label change in
' one usually needs the same change in the other. GetMDParameterValue also rewrites the header
' names and curve type of the RawDataSets it hands back.
Imports System.ServiceModel
Imports System.Security.Cryptography

Partial Friend Class HeatExchanger

	'Heat Exchanger Junction has an option to specify area at either
	'up or down stream end of the pipe or some specified area.

	Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef ParamNum As Integer, ByRef ClipSB As System.Text.StringBuilder)
		' Only in EXE_Mode does an error inside a case skip to the next statement, which can leave
		' a row with fewer cells; otherwise the error propagates to the caller.
		If EXE_Mode Then On Error Resume Next
		' Most cases pad the untaken branch with the same number of tabs as the taken one, so
		' later columns stay aligned: case 107 writes value and unit (two cells) or vbTab & vbTab.
		Select Case ParamNum
			Case 106 'Heat Exchanger Type
				ClipSB.Append(vbTab & HeatExchTypeText(HexType))
			Case 102 'Loss Type.
				With Me
					' Only LossType 1, 2 and 3 get a label; any other value appends no cell for
					' this ID.
					If .LossType = 1 Then
						ClipSB.Append(vbTab & "K Factor")
					ElseIf .LossType = 2 Then
						ClipSB.Append(vbTab & "K Variable")
					ElseIf .LossType = 3 Then
						ClipSB.Append(vbTab & "Resistance Curve")
					End If
				End With
			Case 103 'Loss Value
				With Me
					Select Case .LossType
						Case 1
							' A K factor of zero or less leaves an empty cell, where
							' GetMDParameterValue returns "Undefined".
							If .mvarUserLossValue > 0 Then
								ClipSB.Append(vbTab & ToSTR(.mvarUserLossValue))
							Else
								ClipSB.Append(vbTab)
							End If
						Case 2, 3, 4
							ClipSB.Append(vbTab & "Variable")
					End Select
				End With
			Case 104 'Flow Value, Type
				With Me
					Select Case .LossType
						Case 0, 1, 4
							' Four empty cells match the four cells the 2/3 branch writes: flow
							' label, flow unit, loss label, loss unit. Reynolds No. and K each
							' pair their label with "None" to keep that count.
							ClipSB.Append(vbTab & vbTab & vbTab & vbTab)
						Case 2, 3
							If .FlowType = 0 Then 'Volumetric Flow Rate
								ClipSB.Append(vbTab & "Vol. Flow Rate")
								' The unit category passed to GetCustomDisplayUnit differs per
								' FlowType (4, 5, 3) and must match the one used in
								' GetMDParameterValue case 104.
								ClipSB.Append(vbTab & GetCustomDisplayUnit(4, .FlowUnits).Trim)

							ElseIf .FlowType = 1 Then
								ClipSB.Append(vbTab & "Mass Flow Rate")
								ClipSB.Append(vbTab & GetCustomDisplayUnit(5, .FlowUnits).Trim)
							ElseIf .FlowType = 2 Then
								ClipSB.Append(vbTab & "Velocity")
								ClipSB.Append(vbTab & GetCustomDisplayUnit(3, .FlowUnits).Trim)
							ElseIf .FlowType = 3 Then 'Reynold's No.
								ClipSB.Append(vbTab & "Reynolds No." & vbTab & "None")
							End If

							If .LossType = 2 Then 'K Variable
								ClipSB.Append(vbTab & "K" & vbTab & "None")
							ElseIf .LossType = 3 Then 'Resistance Curve
								If .PressureType = 0 Then
									ClipSB.Append(vbTab & "Head Loss")
									ClipSB.Append(vbTab & GetCustomDisplayUnit(0, .PressureUnits).Trim)
								Else
									ClipSB.Append(vbTab & "Pressure Loss")
									ClipSB.Append(vbTab & GetCustomDisplayUnit(6, .PressureUnits).Trim)
								End If
							End If
					End Select
				End With
			Case 105 'Specified Curve Constants
				With Me
					Select Case .LossType
						Case 0, 1, 4
							' Five empty cells match the five constant columns written by the loop
							' below for i = 0 to 4.
							ClipSB.Append(vbTab & vbTab & vbTab & vbTab &vbTab)
						Case 2, 3
							If .CurveFitType = 1 Or .CurveFitType = -2 Then
								For i As Integer = 0 To 4
									' Constants 0 through NumCurveFitConsts come from
									' mvarCurveFitConstant and the rest are zero-filled. With
									' NumCurveFitConsts = 2 the cells are c0, c1, c2, 0, 0.
									If i <= .NumCurveFitConsts Then
										ClipSB.Append(vbTab & ToSTR(.mvarCurveFitConstant(i)))
									Else
										ClipSB.Append(vbTab & ToSTR(0))
									End If
								Next i
							ElseIf .CurveFitType = 2 Then
								For i As Integer = 0 To 4
									' XY data has no constants, so all five columns read
									' "XY-Data".
									ClipSB.Append(vbTab & "XY-Data")
								Next
							End If
					End Select
				End With
			Case 132
				With Me
					' Each choice fills two cells: a label plus an empty cell, or a value plus its
					' unit. The user value uses ToString, not ToSTR, and its unit text is not
					' trimmed.
					Select Case .RefDensityType
						Case refdensityEnum.NoCorrection
							ClipSB.Append(vbTab & "No Correction" & vbTab)
						Case refdensityEnum.WaterAtSTP
							ClipSB.Append(vbTab & "Water @STP" & vbTab)
						Case refdensityEnum.UserSpecified
							ClipSB.Append(vbTab & .RefDensityUserValue.ToString & vbTab & GetCustomDisplayUnit(8, .RefDensityUserUnits))
					End Select
				End With
			Case 115 'Base Area Type and Value
				With Me
					Select Case .mvarBaseAreaType
						' Type 2 shows the stored area and type 3 the stored diameter, each with its unit.
						Case 2
							ClipSB.Append(vbTab & ToSTR(.mvarBaseAreaValue) & vbTab & GetCustomDisplayUnit(1, .mvarBaseAreaUnits).Trim)
						Case 3
							ClipSB.Append(vbTab & ToSTR(.mvarBaseAreaValue) & vbTab & GetCustomDisplayUnit(10, .mvarBaseAreaUnits).Trim)
						' Pipe-based area types write a label and an empty unit cell. Types 4 and
						' 5 get labels here, but GetMDParameterValue returns Nothing for them.
						Case 0
							ClipSB.Append(vbTab & "Upstream Pipe" & vbTab)
						Case 1
							ClipSB.Append(vbTab & "Downstream Pipe" & vbTab)
						Case 4
							ClipSB.Append(vbTab & "Upstream Pipe Reduced" & vbTab)
						Case 5
							ClipSB.Append(vbTab & "Downstream Pipe Reduced" & vbTab)
					End Select
				End With
			Case 107 'Heat Rate
				' HeatRate is shown here only for HexType 0. Cases 108, 127 and 128 show the same
				' HeatRate field for other HexTypes, with unit categories 7, 7 and 21.
				Select Case HexType
					Case 0
						' UnitsExist on the unit index gates the value. Without it, two blank
						' cells keep the column count.
						If UnitsExist(HeatRateUnits) Then
							ClipSB.Append(vbTab & ToSTR(HeatRate))
							ClipSB.Append(vbTab & GetCustomDisplayUnit(25, HeatRateUnits).Trim)
						Else
							ClipSB.Append(vbTab & vbTab)
						End If
					Case Else
						ClipSB.Append(vbTab & vbTab)
				End Select
			Case 108 'Frictional Heat Rate
				Select Case HexType
					' Frictional heat rate applies only to HexType 7 or 8.
					Case 7, 8
						If UnitsExist(HeatRateUnits) Then
							ClipSB.Append(vbTab & ToSTR(HeatRate))
							ClipSB.Append(vbTab & GetCustomDisplayUnit(7, HeatRateUnits).Trim)
						Else
							ClipSB.Append(vbTab & vbTab)
						End If
					Case Else
						ClipSB.Append(vbTab & vbTab)
				End Select
			Case 127 'Thermoelectric generator Cold Source Heat Rate
				Select Case HexType
					Case 10 'Thermoelectric Generator
						If UnitsExist(HeatRateUnits) Then
							ClipSB.Append(vbTab & ToSTR(HeatRate))
							ClipSB.Append(vbTab & GetCustomDisplayUnit(7, HeatRateUnits).Trim)
						Else
							ClipSB.Append(vbTab & vbTab)
						End If
					Case Else
						ClipSB.Append(vbTab & vbTab)
				End Select
			Case 128 'Thermoelectric Heat Pump
				Select Case HexType
					Case 11 'Thermoelectric Heat Pump
						If UnitsExist(HeatRateUnits) Then
							ClipSB.Append(vbTab & ToSTR(HeatRate))
							ClipSB.Append(vbTab & GetCustomDisplayUnit(21, HeatRateUnits).Trim)
						Else
							ClipSB.Append(vbTab & vbTab)
						End If
					Case Else
						ClipSB.Append(vbTab & vbTab)
				End Select
			Case 129 'Equilibrium Mode
				' One cell either way: "Yes" for HexType 12, blank otherwise.
				If HexType = 12 Then ClipSB.Append(vbTab & "Yes") Else ClipSB.Append(vbTab)
			Case 112 'Second Area (Secondary Area)
				' Secondary-side values depend only on UnitsExist for their own unit index, not on
				' HexType.
				If UnitsExist(SecondAreaUnits) Then
					ClipSB.Append(vbTab & ToSTR(SecondArea))
					ClipSB.Append(vbTab & GetCustomDisplayUnit(1, SecondAreaUnits).Trim)
				Else
					ClipSB.Append(vbTab & vbTab)
				End If
			Case 113 'Second convection coefficient (Secondary Conv Coefficient)
				If UnitsExist(SecondConvCoefficientUnits) Then
					ClipSB.Append(vbTab & ToSTR(SecondConvCoefficient))
					ClipSB.Append(vbTab & GetCustomDisplayUnit(17, SecondConvCoefficientUnits).Trim)
				Else
					ClipSB.Append(vbTab & vbTab)
				End If
			Case 109 'Second flow rate (Secondary Flow Rate)
				If UnitsExist(SecondFlowRateUnits) Then
					ClipSB.Append(vbTab & ToSTR(SecondFlowRate))
					ClipSB.Append(vbTab & GetCustomDisplayUnit(5, SecondFlowRateUnits).Trim)
				Else
					ClipSB.Append(vbTab & vbTab)
				End If
			Case 111 'Second inlet temp (Secondary Inlet Temperature)
				If UnitsExist(SecondInletTempUnits) Then
					ClipSB.Append(vbTab & ToSTR(SecondInletTemp))
					ClipSB.Append(vbTab & GetCustomDisplayUnit(7, SecondInletTempUnits).Trim)
				Else
					ClipSB.Append(vbTab & vbTab)
				End If
			Case 110 'Second specific heat (Secondary Specific Heat)
				If UnitsExist(SecondSpecificHeatUnits) Then
					ClipSB.Append(vbTab & ToSTR(SecondSpecificHeat))
					ClipSB.Append(vbTab & GetCustomDisplayUnit(16, SecondSpecificHeatUnits).Trim)
				Else
					ClipSB.Append(vbTab & vbTab)
				End If
			Case 114 'Design Factor Heat Transfer
				' A bare number with no unit cell.
				ClipSB.Append(vbTab & ToSTR(DesignFactorHeatTransfer))
			Case 116 'Optimization
				With Me
					' Any mvarOptimizeFlag other than 5, 3 or 2, including 0, shows "None".
					If mvarOptimizeFlag = 5 Then
						ClipSB.Append(vbTab & "Sized")
					ElseIf mvarOptimizeFlag = 3 Then
						ClipSB.Append(vbTab & "Cost in Sizing")
					ElseIf mvarOptimizeFlag = 2 Then
						ClipSB.Append(vbTab & "Cost Report Only")
					Else
						ClipSB.Append(vbTab & "None")
					End If
				End With
			Case 133 'Transient Heat Rate
				' When ShowTransientFeatures is false, the transient cases append nothing, so
				' those columns are missing from the row rather than blank.
				If ShowTransientFeatures() Then
					' Element 0 of mvarTransientData serves the heat rate ID and element 1 the
					' ambient temperature ID. "Yes" depends only on YDataVaries(1).
					With mvarTransientData(0)
						If .YDataVaries(1) Then
							ClipSB.Append(vbTab & "Yes")
						Else
							ClipSB.Append(vbTab & "No")
						End If
					End With
				End If
			Case 134 'Ambient Temperature
				If ShowTransientFeatures() Then
					With mvarTransientData(1)
						If .YDataVaries(1) Then
							ClipSB.Append(vbTab & "Yes")
						Else
							ClipSB.Append(vbTab & "No")
						End If
					End With
				End If
			Case 135 'Pct Dep Values
				If ShowTransientFeatures() Then
					' Any nonzero value means Yes here; zero shows No.
					If PctDependentValues <> 0 Then	'yes
						ClipSB.Append(vbTab & "Yes")
					Else
						ClipSB.Append(vbTab & "No")
					End If
				End If				
			Case 136 'Transient Special Conditions
				If ShowTransientFeatures() Then
					' 0, 1, 2 and -1 write a cell here, with the labels GetMDParameterValue
					' gives. Any other value appends nothing.
					Select Case TransientSpecialCondition
						Case 0 'None
							ClipSB.Append(vbTab & "None")
						Case 1 'Ignore Transient
							ClipSB.Append(vbTab & "Ignore Transient")
						Case 2 'Infinite Pipe
							ClipSB.Append(vbTab & "Infinite Pipe")
						Case -1
							ClipSB.Append(vbTab & "N/A")
					End Select
				End If
			Case 137 'Repeat Transient ?
				If ShowTransientFeatures() Then
					' Only element 0 of mvarRepeatTransient is checked.
					If mvarRepeatTransient(0) Then	'Yes
						ClipSB.Append(vbTab & "Yes")
					Else
						ClipSB.Append(vbTab & "No")
					End If
				End If
			Case 138 'Start Time (0) or Event (1)
				If ShowTransientFeatures() Then
					' AbsoluteTime 0 means start time; any other value shows "Event".
					If AbsoluteTime = 0 Then	'Start time
						ClipSB.Append(vbTab & "Start Time")
					Else				'Event
						ClipSB.Append(vbTab & "Event")
					End If
				End If
			Case 139 'Event 1 - Exists?
				If ShowTransientFeatures() Then
					' A negative mvarEventParameter entry marks the event absent; zero counts as
					' existing.
					If mvarEventParameter(0) >= 0 Then	'Event exists
						ClipSB.Append(vbTab & "Exists")
					Else		'Event does not exist
						ClipSB.Append(vbTab & "Does Not Exist")
					End If
				End If
			Case 140 'Event 2 - Exists?
				If ShowTransientFeatures() Then
					If mvarEventParameter(1) >= 0 Then	'Event exists
						ClipSB.Append(vbTab & "Exists")
					Else		'Event does not exist
						ClipSB.Append(vbTab & "Does Not Exist")
					End If
				End If
		End Select
	End Sub

	''' <summary>
	''' Returns Nothing when no case returns, which happens for an unmatched ID, an unhandled value
	''' such as LossType 0, or any transient ID while ShowTransientFeatures is false. Callers must
	''' handle Nothing, strings and Tuple(Of String, RawDataSet).
	''' </summary>
	Public Function GetMDParameterValue(ByVal ParentJct As CJctCommon, ByVal ModelDataID As Integer) As Object
		Select Case ModelDataID											'get parameter data
			Case 106 'Heat Exchanger Type
				Return HeatExchTypeText(HexType)
			Case 102 'Loss Type.
				With Me
					' LossType 0 or 4 falls through and the function returns Nothing.
					If .LossType = 1 Then
						Return "K Factor"
					ElseIf .LossType = 2 Then
						Return "K Variable"
					ElseIf .LossType = 3 Then
						Return "Resistance Curve"
					Else
					End If
				End With
			Case 103 'Loss Value
				With Me
					Select Case .LossType
						Case 1
							If .mvarUserLossValue > 0 Then
								Return ToSTR(.mvarUserLossValue)
							Else
								' Here a non-positive K factor reads "Undefined" instead of the
								' grid's blank cell.
								Return "Undefined"
							End If
						Case 2, 3, 4
							Return "Variable"
					End Select
				End With
			Case 104 'Flow Value, Type
				With Me
					Select Case .LossType
						Case 0, 1, 4
							' Constant-loss types have no flow/loss axes, so the text is "N/A".
							Return "N/A"
						Case 2, 3
							Dim Temp As String
							' The caption is built in two lines. FlowType 1, LossType 3 and
							' PressureType 1 give "Flow: Mass Flow Rate, unit", a new line, then
							' "Loss: Pressure Loss, unit". LossType 2 ends with "Loss: K".
							Temp = "Flow: "
							If .FlowType = 0 Then 'Volumetric Flow Rate
								Temp = Temp & "Vol. Flow Rate, " & GetCustomDisplayUnit(4, .FlowUnits).Trim
							ElseIf .FlowType = 1 Then
								Temp = Temp & "Mass Flow Rate, " & GetCustomDisplayUnit(5, .FlowUnits).Trim
							ElseIf .FlowType = 2 Then
								Temp = Temp & "Velocity, " & GetCustomDisplayUnit(3, .FlowUnits).Trim
							ElseIf .FlowType = 3 Then 'Reynold's No.
								Temp = Temp & "Reynolds No."
							End If
							Temp = Temp & vbNewLine & "Loss: "
							If .LossType = 2 Then 'K Variable
								Temp = Temp & "K"
							ElseIf .LossType = 3 Then 'Resistance Curve
								If .PressureType = 0 Then
									Temp = Temp & "Head Loss, " & GetCustomDisplayUnit(0, .PressureUnits).Trim
								Else
									Temp = Temp & "Pressure Loss, " & GetCustomDisplayUnit(6, .PressureUnits).Trim
								End If
							End If
							Return Temp
					End Select
				End With
			Case 105 'Specified Curve Constants
				With Me
					Dim I As Integer
					Select Case .LossType
						Case 0, 1, 4
							Return "N/A"
						Case 2, 3
							If .CurveFitType = 1 Or .CurveFitType = -2 Then
								Dim Temp As String = ""
								For I = 0 To 4
									If I <= .NumCurveFitConsts Then
										' Values are joined with ", ". With NumCurveFitConsts = 1
										' the text is "c0, c1, 0, 0, 0".
										If I <> 0 Then Temp = Temp & ", "
										Temp = Temp & ToSTR(.mvarCurveFitConstant(I))
									Else
										If I <> 0 Then Temp = Temp & ", "
										Temp = Temp & "0"
									End If
								Next I

								' The data set is found by the parent junction's RawDataFileName.
								' If none comes back, only the constants text is returned.
								Dim rds As RawDataSet = RawDataManager(RawDataManager.GetDataSetIndex(ParentJct.RawDataFileName))
								If rds Is Nothing Then
									Return Temp
								End If
								' The shared RawDataSet is changed in place: headers are reset to
								' blank, Flow and Head/Pressure, and CurveType is copied from
								' CurveFitType. Other holders of this set see those changes.
								rds.HeaderColumnNames.Clear()
								rds.HeaderColumnNames.Add("")
								rds.HeaderColumnNames.Add("Flow")
								rds.HeaderColumnNames.Add("Head/Pressure")
								rds.CurveType = .CurveFitType
								Return Tuple.Create(Of String, RawDataSet)(Temp, rds)

							ElseIf .CurveFitType = 2 Then
								Dim rds As RawDataSet
								' Without a data set, XY data has nothing to show, so "Undefined"
								' is returned instead of a caption.
								rds = RawDataManager(RawDataManager.GetDataSetIndex(ParentJct.RawDataFileName))
								If rds Is Nothing Then
									Return "Undefined"
								End If
								rds.HeaderColumnNames.Clear()
								rds.HeaderColumnNames.Add("")
								rds.HeaderColumnNames.Add("Flow")
								rds.HeaderColumnNames.Add("Head/Pressure")
								rds.CurveType = .CurveFitType
								Return Tuple.Create(Of String, RawDataSet)("XY-Data", rds)
							End If
					End Select
				End With
			Case 132
				With Me
					Select Case .RefDensityType
						Case refdensityEnum.NoCorrection
							Return "No Correction"
						Case refdensityEnum.WaterAtSTP
							Return "Water @STP"
						Case refdensityEnum.UserSpecified
							' Value and unit are joined by a space, not a tab as in the grid.
							Return .RefDensityUserValue.ToString & " " & GetCustomDisplayUnit(8, .RefDensityUserUnits)
					End Select
				End With
			Case 115 'Base Area Type and Value
				With Me
					' Area types 4 and 5 match no case here, so the result is Nothing.
					Select Case .mvarBaseAreaType
						Case 2
							Return ToSTR(.mvarBaseAreaValue) & " " & GetCustomDisplayUnit(1, .mvarBaseAreaUnits).Trim
						Case 3
							Return ToSTR(.mvarBaseAreaValue) & " " & GetCustomDisplayUnit(10, .mvarBaseAreaUnits).Trim
						Case 0
							Return "Upstream Pipe"
						Case 1
							Return "Downstream Pipe"
					End Select
				End With
			Case 107 'Heat Rate
				Select Case HexType
					Case 0
						If UnitsExist(HeatRateUnits) Then
							Return ToSTR(HeatRate) & " " & GetCustomDisplayUnit(25, HeatRateUnits).Trim
						Else
							Return "N/A"
						End If
					' HexType 12 takes its heat rate from a separate file named by
					' HeatRateRawDataFileName, with the curve type forced to polynomial. The grid
					' writes blank cells for this type.
					Case 12 'heat rate from data
						Dim rds As RawDataSet
						rds = RawDataManager(RawDataManager.GetDataSetIndex(HeatRateRawDataFileName))
						If rds Is Nothing Then
							Return "Undefined"
						End If
						rds.HeaderColumnNames.Clear()
						rds.HeaderColumnNames.Add("")
						rds.HeaderColumnNames.Add("Flow")
						rds.HeaderColumnNames.Add("Heat Rate")
						rds.CurveType = curvefittypeEnums.curvefittypePolynomial
						Return Tuple.Create(Of String, RawDataSet)("Table", rds)
					Case Else
						Return "N/A"
				End Select
			Case 108 'Frictional Heat Rate
				Select Case HexType
					Case 7, 8
						If UnitsExist(HeatRateUnits) Then
							Return ToSTR(HeatRate) & " " & GetCustomDisplayUnit(7, HeatRateUnits).Trim
						Else
							Return "N/A"
						End If
					Case Else
						Return "N/A"
				End Select
			Case 127 'Thermoelectric generator Cold Source Heat Rate
				Select Case HexType
					Case 10 'Thermoelectric Generator
						If UnitsExist(HeatRateUnits) Then
							Return ToSTR(HeatRate) & " " & GetCustomDisplayUnit(7, HeatRateUnits).Trim
						Else
							Return "N/A"
						End If
					Case Else
						Return "N/A"
				End Select
			Case 128 'Thermoelectric Heat Pump
				Select Case HexType
					Case 11 'Thermoelectric Heat Pump
						If UnitsExist(HeatRateUnits) Then
							Return ToSTR(HeatRate) & " " & GetCustomDisplayUnit(21, HeatRateUnits).Trim
						Else
							Return "N/A"
						End If
					Case Else
						Return "N/A"
				End Select
			Case 129 'Equilibrium Mode
				' "N/A" stands where the grid leaves an empty cell.
				If HexType = 12 Then Return "Yes" Else Return "N/A"
			Case 112 'Second Area (Secondary Area)
				If UnitsExist(SecondAreaUnits) Then
					Return ToSTR(SecondArea) & " " & GetCustomDisplayUnit(1, SecondAreaUnits).Trim
				Else
					Return "N/A"
				End If
			Case 113 'Second convection coefficient (Secondary Conv Coefficient)
				If UnitsExist(SecondConvCoefficientUnits) Then
					Return ToSTR(SecondConvCoefficient) & " " & GetCustomDisplayUnit(17, SecondConvCoefficientUnits).Trim
				Else
					Return "N/A"
				End If
			Case 109 'Second flow rate (Secondary Flow Rate)
				If UnitsExist(SecondFlowRateUnits) Then
					Return ToSTR(SecondFlowRate) & " " & GetCustomDisplayUnit(5, SecondFlowRateUnits).Trim
				Else
					Return "N/A"
				End If
			Case 111 'Second inlet temp (Secondary Inlet Temperature)
				If UnitsExist(SecondInletTempUnits) Then
					Return ToSTR(SecondInletTemp) & " " & GetCustomDisplayUnit(7, SecondInletTempUnits).Trim
				Else
					Return "N/A"
				End If
			Case 110 'Second specific heat (Secondary Specific Heat)
				If UnitsExist(SecondSpecificHeatUnits) Then
					Return ToSTR(SecondSpecificHeat) & " " & GetCustomDisplayUnit(16, SecondSpecificHeatUnits).Trim
				Else
					Return "N/A"
				End If

			Case 114 'Design Factor Heat Transfer
				Return ToSTR(DesignFactorHeatTransfer)
			Case 116 'Optimization
				With Me
					If mvarOptimizeFlag = 5 Then
						Return "Sized"
					ElseIf mvarOptimizeFlag = 3 Then
						Return "Cost in Sizing"
					ElseIf mvarOptimizeFlag = 2 Then
						Return "Cost Report Only"
					Else
						Return "None"
					End If
				End With
			Case 133 'Transient heat rate
				If ShowTransientFeatures() Then
					With mvarTransientData(0)
						If .YDataVaries(1) Then
							With mvarTransientData(0)
								' Headers are rebuilt on every call: "Data Point" (split by CrLf)
								' and Time, then one or two dependent columns chosen by HexType.
								' HexType 3 with PctDependentValues 0 gives four headers: Data
								' Point, Time, Flow Rate, Inlet Temperature. A nonzero
								' PctDependentValues switches to "% ... of Steady State" captions.
								.HeaderColumnNames.Clear()
								.HeaderColumnNames.Add("Data" & ControlChars.CrLf & "Point")
								.HeaderColumnNames.Add("Time")
								' A HexType outside 0 to 12 matches no case and leaves only the
								' two leading headers.
								Select Case HexType
									Case 7, 8
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Outlet Temperature")
										Else
											.HeaderColumnNames.Add("% Outlet Temperature of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 10
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Temperature Rise")
										Else
											.HeaderColumnNames.Add("% Temperature Rise of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 11
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Enthalpy Rise")
										Else
											.HeaderColumnNames.Add("% Enthalpy Rise of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 0
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Heat Rate")
										Else
											.HeaderColumnNames.Add("% Heat Rate of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 1, 2, 3, 4, 5, 6, 9
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Flow Rate")
											.HeaderColumnNames.Add("Inlet Temperature")
										Else
											.HeaderColumnNames.Add("% Flow Rate of" & ControlChars.CrLf &
												"Steady State")
											.HeaderColumnNames.Add("% Inlet Temperature of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 12
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Flow Rate")
											.HeaderColumnNames.Add("Heat Rate")
										Else
											.HeaderColumnNames.Add("% Flow Rate of" & ControlChars.CrLf &
												"Steady State")
											.HeaderColumnNames.Add("% Heat Rate of" & ControlChars.CrLf &
												"Steady State")
										End If
								End Select
								' Transient tables are always marked as XY interpolation before
								' return, whatever CurveType they held.
								.CurveType = curvefittypeEnums.curvefittypeXYInterpolation
								Return Tuple.Create(Of String, RawDataSet)("Yes - Table", mvarTransientData(0))
							End With
						End If
						' "No" when YDataVaries(1) is False; the table is returned only when it
						' varies.
						Return "No"
					End With
				Else
				End If
			Case 134 'Transient Ambient Temperature
				If ShowTransientFeatures() Then
					With mvarTransientData(1)
						' Same header layout as case 133 but on mvarTransientData(1). The two
						' Select blocks must be kept in step.
						If .YDataVaries(1) Then
							With mvarTransientData(1)
								.HeaderColumnNames.Clear()
								.HeaderColumnNames.Add("Data" & ControlChars.CrLf & "Point")
								.HeaderColumnNames.Add("Time")
								Select Case HexType
									Case 7, 8
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Outlet Temperature")
										Else
											.HeaderColumnNames.Add("% Outlet Temperature of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 10
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Temperature Rise")
										Else
											.HeaderColumnNames.Add("% Temperature Rise of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 11
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Enthalpy Rise")
										Else
											.HeaderColumnNames.Add("% Enthalpy Rise of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 0
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Heat Rate")
										Else
											.HeaderColumnNames.Add("% Heat Rate of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 1, 2, 3, 4, 5, 6, 9
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Flow Rate")
											.HeaderColumnNames.Add("Inlet Temperature")
										Else
											.HeaderColumnNames.Add("% Flow Rate of" & ControlChars.CrLf &
												"Steady State")
											.HeaderColumnNames.Add("% Inlet Temperature of" & ControlChars.CrLf &
												"Steady State")
										End If
									Case 12
										If PctDependentValues = 0 Then
											.HeaderColumnNames.Add("Flow Rate")
											.HeaderColumnNames.Add("Heat Rate")
										Else
											.HeaderColumnNames.Add("% Flow Rate of" & ControlChars.CrLf &
												"Steady State")
											.HeaderColumnNames.Add("% Heat Rate of" & ControlChars.CrLf &
												"Steady State")
										End If
								End Select
								.CurveType = curvefittypeEnums.curvefittypeXYInterpolation
								Return Tuple.Create(Of String, RawDataSet)("Yes - Table", mvarTransientData(1))
							End With
						End If
						Return "No"
					End With
				Else
				End If
			Case 135 'Pct Dep Values
				If ShowTransientFeatures() Then
					' Any nonzero PctDependentValues reads "Yes", matching the grid.
					If PctDependentValues <> 0 Then	'yes
						Return "Yes"
					Else
						Return "No"
					End If
				Else
				End If
			Case 136 'Treat junction with transient
				If ShowTransientFeatures() Then
					' A TransientSpecialCondition outside 0, 1, 2 and -1 returns Nothing.
					Select Case TransientSpecialCondition
						Case 0 'None
							Return "None"
						Case 1 'Ignore transient
							Return "Ignore Transient"
						Case 2 'Infinite Pipe
							Return "Infinite Pipe"
						Case -1
							Return "N/A"
					End Select
				End If
			Case 137 'Repeat Transient ?
				If ShowTransientFeatures() Then
					If mvarRepeatTransient(0) Then	'Yes
						Return "Yes"
					Else
						Return "No"
					End If
				Else
				End If
			Case 138 'Start Time (0) or Event (1)
				If ShowTransientFeatures() Then
					' AbsoluteTime 0 is the only value that means start time.
					If AbsoluteTime = 0 Then	'Start time
						Return "Start Time"
					Else				'Event
						Return "Event"
					End If
				Else
				End If
			Case 139 'Event 1 - Exists?
				If ShowTransientFeatures() Then
					' The same sign test as the grid: a negative value means no event, zero means
					' an event exists.
					If mvarEventParameter(0) >= 0 Then	'Event exists
						Return "Exists"
					Else		'Event does not exist
						Return "Does Not Exist"
					End If
				Else
				End If
			Case 140 'Event 2 - Exists?
				If ShowTransientFeatures() Then
					' The second event uses mvarEventParameter(1) with the same
					' negative-means-absent rule.
					If mvarEventParameter(1) >= 0 Then	'Event exists
						Return "Exists"
					Else		'Event does not exist
						Return "Does Not Exist"
					End If
				Else
				End If
		End Select
	End Function


End Class
