' Fills a junction specification window with its loss-curve data. It resolves flow and pressure
' units, loads an equation image, draws the curve or raw XY data on the chart, and builds the
' constants grid. DisplaySpecWinCurveData reads the curve-fit settings from the junction's
' specific type and may write defaulted types and units back to it. DisplayFlag decides which
' parts are refreshed. FlowParameterText and PressureParameterText turn integer type codes into
' labels, which are used for axis titles, grid cells and the pipe-separated combo lists that
' GetGridPipeString builds. Option Compare Text makes the module's string comparisons
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Module JUNCTION
	' Units text of an undefined unit.
	Private Const NONE_DEF As String = "None"
	
	
	''' <summary>
	''' DisplayFlag 0 refreshes everything, 1 only the constants grid, 2 only the chart and 3 only
	''' the equation image; the max-axis text box is set on every call. Unit fallbacks found here
	''' are stored on LocalJctObj's specific type, not just displayed.
	''' </summary>
	Public Sub DisplaySpecWinCurveData(ByRef SpecForm As iSpecWinCurveData, ByRef LocalJctObj As CJctCommon, Optional ByRef DisplayFlag As Integer = 0)
		
		'================================================================================
		'   This subroutine draws the specified data to the Spec window
		'================================================================================

		Const mbytOK As Boolean = True
		
		Dim mintRawDataIndex As Integer
		Dim mblnRawDataExists As Boolean
		Dim mRawDataObj As CRawDataSet
        Dim mCurveFitType As Integer

        Dim mintFlowPref As Integer
        Dim mintPressurePref As Integer
        Dim mstrFlowUnits As String
        Dim mstrPressureUnits As String
		Dim mintNumConsts As Integer
		' Holds up to five constants (indices 0 to 4), filled only for the polynomial-style fit
		' types in the first branch below.
		Dim mmsngConsts(4) As Single
		Dim mintConstantIndex As Integer
		Dim mmsngMaxGraphP As Single
		Dim mstrFlowParameter As String
		Dim mintMaxDataPoints As Integer

        Dim mobjJctType As Object
		' The specific type is held as Object, so with Option Strict Off every member below is
		' resolved late, at run time.
		mobjJctType = LocalJctObj.SpecificJunctionType
        mCurveFitType = mobjJctType.CurveFitType


        If mCurveFitType = curvefittypeEnums.curvefittypeVariableK OrElse mCurveFitType = curvefittypeEnums.curvefittypePolynomial OrElse mCurveFitType = curvefittypeEnums.curvefittypeSpecialValve Then
            mintNumConsts = mobjJctType.NumCurveFitConsts
            For mintConstantIndex = 0 To mintNumConsts - 1
                mmsngConsts(mintConstantIndex) = mobjJctType.CurveFitConstant(mintConstantIndex)
            Next mintConstantIndex
            ' Counts as data only when some constant is nonzero: 3 constants 0, 0, 2.5 give True,
            ' while all zeros or a count of 0 give False.
            mblnRawDataExists = PolyDataExists(mintNumConsts, mmsngConsts)
        ElseIf mCurveFitType = curvefittypeEnums.curvefittypeXYInterpolation Then
            ' The form's temporary raw data set is checked before the stored file name, and when
            ' present it is used even if a file name is also set. The file-name branch marks data
            ' as existing without checking its point count.
            If SpecForm.cTempRawDataObj IsNot Nothing Then
                mblnRawDataExists = SpecForm.cTempRawDataObj.NumDataPoints > 0
                mRawDataObj = SpecForm.cTempRawDataObj
            ElseIf Not EmptyString(LocalJctObj.RawDataFileName) Then
                mintRawDataIndex = RawDataManager.GetDataSetIndex(LocalJctObj.RawDataFileName)
                mRawDataObj = RawDataManager.RawDataSet(mintRawDataIndex)
                mblnRawDataExists = mbytOK
            End If
        End If

        mCurveFitType = mobjJctType.CurveFitType
		' MaxGraphX bounds the x range of drawn curves and also fills the max-axis text box below.
		mmsngMaxGraphP = mobjJctType.MaxGraphX
		
		'   Get Units definitions
        If mobjJctType.CurveFitType <> curvefittypeEnums.curvefittypeSpecialValve Then
            If mobjJctType.FlowType <> FlowTypeEnum.TYPE_REYNOLDS Then
                If Not UnitsExist(mobjJctType.FlowUnits) Then mobjJctType.FlowType = ParameterData.FlowType
            Else
                mobjJctType.FlowUnits = NONE_DEF
            End If
            If Not UnitsExist(mobjJctType.PressureUnits) Then mobjJctType.PressureType = ParameterData.PressureType

            mintFlowPref = mobjJctType.FlowType
            mintPressurePref = mobjJctType.PressureType

            If Not UnitsExist(mobjJctType.FlowUnits) Then mobjJctType.FlowUnits = COMPDATA.GetPreferredFlowUnits(mintFlowPref)
            mstrFlowUnits = mobjJctType.FlowUnits
            If Not UnitsExist(mobjJctType.PressureUnits) Then mobjJctType.PressureUnits = COMPDATA.GetPreferredPressureUnits(mintPressurePref, mbytOK)
            mstrPressureUnits = mobjJctType.PressureUnits
        Else
            ' Special valves use code 99, which FlowParameterText maps to the generic "Flow"
            ' labels; the default flow units are a fixed string, and pressure units are always
            ' forced to NONE_DEF.
            mintFlowPref = 99
            If Not UnitsExist(mobjJctType.FlowUnits) Then mobjJctType.FlowUnits = "lbm-R^0.5/s-psia"
            mstrFlowUnits = mobjJctType.FlowUnits
            mintPressurePref = 99
            mobjJctType.PressureUnits = NONE_DEF
        End If
		' Only the local copies of units and preferences are used from here on.
		mobjJctType = Nothing
		
		'   Load an equation image
		If DisplayFlag = 0 Or DisplayFlag = 3 Then
            If CommonControls.GetOption(SpecForm.cFRM_LossModel, -1) = 5 Then
                'This is to load the head-flow equation for CV factors
                LoadEqnImage(mintPressurePref, 4, mCurveFitType, mintNumConsts - 1, True, SpecForm.cIMG_Equation)
            ElseIf CommonControls.GetOption(SpecForm.cFRM_LossModel, -1) = 8 Then
                'This is to load the volumetric flow-flow equation for KV factors
                LoadEqnImage(mintPressurePref, 5, mCurveFitType, mintNumConsts - 1, True, SpecForm.cIMG_Equation)

            Else
                LoadEqnImage(mintFlowPref, mintPressurePref, mCurveFitType, mintNumConsts - 1, True, SpecForm.cIMG_Equation)
            End If
		End If
		
		' A zero or negative maximum leaves the box blank rather than showing 0.
		If mmsngMaxGraphP > 0 Then
			SpecForm.cTXT_MaxAxisValue.Text = ToSTR(mmsngMaxGraphP)
		Else
			SpecForm.cTXT_MaxAxisValue.Text = ""
		End If

        If DisplayFlag = 0 Or DisplayFlag = 2 Then

            With SpecForm.cGRA_Curve
                ' Series are cleared first so each redraw starts from an empty chart.
                .ChartGroups.Group0.ChartData.SeriesList.RemoveAll()
                .ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot


                ' For Cv and Kv the x axis carries the pressure parameter. Units in family 6 (the
                ' family GetGridPipeString offers when pressure is used instead of pressure drop)
                ' get the name without a Loss/Rise suffix; other units get the symbol, e.g. type 1
                ' with psid gives "dP (psid)".
                If CommonControls.GetOption(SpecForm.cFRM_LossModel, -1) = 5 Or CommonControls.GetOption(SpecForm.cFRM_LossModel, -1) = 8 Then
                    If IsUnitsInFamily((6), mstrPressureUnits) Then
                        .ChartArea.AxisX.Text = PressureParameterText(mintPressurePref, 2) & " (" & mstrPressureUnits & ")"
                    Else
                        .ChartArea.AxisX.Text = PressureParameterText(mintPressurePref, 0, 1) & " (" & mstrPressureUnits & ")"
                    End If
                Else
                    mstrFlowParameter = FlowParameterText(mintFlowPref, 1)
                    ' Code 3 is the Reynolds number, which is dimensionless, so no units are
                    ' appended; type 1 with lbm/s gives "m'  (lbm/s)", with the double space
                    ' coming from the symbol's trailing space.
                    If mintFlowPref <> 3 Then
                        mstrFlowParameter = mstrFlowParameter & " (" & mstrFlowUnits & ")"
                    End If
                    .ChartArea.AxisX.Text = mstrFlowParameter
                End If

                If CommonControls.GetOption(SpecForm.cFRM_LossModel, -1) = 5 Then
                    .ChartArea.AxisY.Text = "Cv " & AddParen(UnitFamily(31).BaseUnit, False)
                ElseIf CommonControls.GetOption(SpecForm.cFRM_LossModel, -1) = 8 Then
                    .ChartArea.AxisY.Text = "Kv " & AddParen(UnitFamily(40).BaseUnit, False)
                Else
                    ' Fit types with no case here leave the y-axis title from the previous call
                    ' unchanged.
                    Select Case mCurveFitType
                        Case curvefittypeEnums.curvefittypeCubic, curvefittypeEnums.curvefittypeXYInterpolation
                            .ChartArea.AxisY.Text = PressureParameterText(mintPressurePref, 0, 1) & " (" & mstrPressureUnits & ")"
                        Case curvefittypeEnums.curvefittypeVariableKvsRe
                            .ChartArea.AxisY.Text = "K"
                        Case curvefittypeEnums.curvefittypeSpecialValve 'try use a K Vs Re for a special valve 
                            .ChartArea.AxisY.Text = "Pressure Ratio"
                    End Select
                End If

                If mblnRawDataExists Then
                    ' The sampled point count is the table limit plus one.
                    mintMaxDataPoints = (COMPDATA.GeneralPref.MaxDataPointsInTables + 1)
                    If mCurveFitType = curvefittypeEnums.curvefittypeVariableKvsRe Or mCurveFitType = curvefittypeEnums.curvefittypeCubic Then
                        DrawCurveOnGraph(SpecForm.cGRA_Curve, mCurveFitType, mintNumConsts, mmsngConsts, mmsngMaxGraphP, 0, mintMaxDataPoints, False, 0, "")
                    ElseIf mCurveFitType = curvefittypeEnums.curvefittypeXYInterpolation Then
                        DrawXYDataOnGraph(SpecForm.cGRA_Curve, mRawDataObj, 1, False, 1, 1, "")
                    ElseIf mCurveFitType = curvefittypeEnums.curvefittypeSpecialValve Then
                        DrawCurveOnGraph(SpecForm.cGRA_Curve, mCurveFitType, mintNumConsts, mmsngConsts, mmsngMaxGraphP, 0, mintMaxDataPoints, False, 0, "")
                    End If

                    .ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericGeneral
                    ' The tick-label format is chosen from the axis maximum.
                    .ChartArea.AxisX.AnnoFormatString = GraphNumberFormat(mmsngMaxGraphP)
                Else
                    .ChartGroups.Group0.ChartData.SeriesList.RemoveAll()
                End If
                SetDefaultGraphStyle(SpecForm.cGRA_Curve)
                SetDefaultGraphLinesStyle(SpecForm.cGRA_Curve, -1, 0)
                SpecForm.cBTN_UpdateGraph.Enabled = False
            End With
        End If
		
		' Row 0 is written directly after Rows = 1 and Clear, and every later row is appended by
		' AddItem with a tab between the two columns. RowData tags each row with its GridDataType,
		' constant rows with 100 plus their index, and the "None" placeholder with 0.
		If DisplayFlag = 0 Or DisplayFlag = 1 Then
			'grid----------
			With SpecForm.cGRD_Constants
                Select Case CommonControls.GetOption(SpecForm.cFRM_LossModel, -1)
                    Case 5, 8
                        .Rows = 1
                        .Clear()
                        .set_TextMatrix(0, 0, "Pressure Parameter")

                        ' Same family test as the x-axis title, so the grid and the chart show the
                        ' same pressure wording.
                        If IsUnitsInFamily((6), mstrPressureUnits) Then
                            .set_TextMatrix(0, 1, PressureParameterText(mintPressurePref, 2))
                        Else
                            .set_TextMatrix(0, 1, PressureParameterText(mintPressurePref))
                        End If

                        .set_RowData(.Rows - 1, GridDataType.gridDataTypePressureParameter)

                        .AddItem("Pressure Units" & Chr(9) & mstrPressureUnits)
                        .set_RowData(.Rows - 1, GridDataType.gridDataTypePressureUnits)
                    Case Else
                        .Rows = 1
                        .Clear()

                        .set_TextMatrix(0, 0, "Flow Parameter")
                        .set_TextMatrix(0, 1, FlowParameterText(mintFlowPref))

                        .set_RowData(.Rows - 1, GridDataType.gridDataTypeFlowParameter)

                        ' Reynolds flow (code 3) always shows NONE_DEF here, whatever the stored
                        ' units are.
                        If mintFlowPref <> 3 Then
                            .AddItem("Flow Units" & Chr(9) & mstrFlowUnits)
                        Else
                            .AddItem("Flow Units" & Chr(9) & NONE_DEF)
                        End If

                        .set_RowData(.Rows - 1, GridDataType.gridDataTypeFlowUnits)
                End Select

				Select Case mCurveFitType
					
					Case curvefittypeEnums.curvefittypeCubic, curvefittypeEnums.curvefittypeXYInterpolation
                        If CommonControls.GetOption(SpecForm.cFRM_LossModel, -1) = 5 Then
                            .AddItem("Loss Parameter" & Chr(9) & "Cv")
                            .set_RowData(.Rows - 1, GridDataType.gridDataTypeCvKvParameter)
                            .AddItem("Cv Units" & Chr(9) & UnitFamily(31).BaseUnit)
                            .set_RowData(.Rows - 1, GridDataType.gridDataTypeCvKvUnits)
                        ElseIf CommonControls.GetOption(SpecForm.cFRM_LossModel, -1) = 8 Then
                            .AddItem("Loss Parameter" & Chr(9) & "Kv")
                            .set_RowData(.Rows - 1, GridDataType.gridDataTypeCvKvParameter)
                            .AddItem("Kv Units" & Chr(9) & UnitFamily(40).BaseUnit)
                            .set_RowData(.Rows - 1, GridDataType.gridDataTypeCvKvUnits)
                        Else
                            ' This fallback changes only the local units text; unlike the earlier
                            ' fallbacks, it is not written back to the junction type.
                            If Not UnitsExist(mstrPressureUnits) Then mstrPressureUnits = COMPDATA.GetPreferredPressureUnits(mintPressurePref, True)
                            .AddItem("Pressure Parameter" & Chr(9) & PressureParameterText(mintPressurePref, 0))
                            .set_RowData(.Rows - 1, GridDataType.gridDataTypePressureParameter)

                            .AddItem("Pressure Units" & Chr(9) & mstrPressureUnits)
                            .set_RowData(.Rows - 1, GridDataType.gridDataTypePressureUnits)
                        End If
				End Select
				
				Select Case mCurveFitType
					
					' Constants are labelled a, b, c and so on through Chr(97 + index): index 0
					' gives "a" with RowData 100, and index 2 gives "c" with RowData 102. A count
					' of 0 gives a single "None" row.
					Case curvefittypeEnums.curvefittypeSpecialValve, curvefittypeEnums.curvefittypeVariableKvsRe, curvefittypeEnums.curvefittypeCubic
						If mintNumConsts = 0 Then
							.AddItem(Chr(9) & "None")
							.set_RowData(.Rows - 1, 0)
						Else
							For mintConstantIndex = 0 To mintNumConsts - 1
								.AddItem(Chr(97 + mintConstantIndex) & Chr(9) & ToSTR(mmsngConsts(mintConstantIndex)))
								.set_RowData(.Rows - 1, 100 + mintConstantIndex)
							Next mintConstantIndex
						End If
				End Select
				
				.set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter)
				.set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter)
				
				' Runs after all rows exist, because it works from the finished grid.
				SetConstantsGridComboBoxIndices(SpecForm.cGRD_Constants)
			End With
			
			CommonControls.SizeGridGeneric(SpecForm.cGRD_Constants, 10, 0, False, False)
			'end grid------
		End If
		
		' Releases the raw data reference taken above.
		mRawDataObj = Nothing
	End Sub
	
	Public Sub ChkSpecWinPress(ByRef TXT_Pressure As System.Windows.Forms.TextBox, ByRef CMB_PressureUnits As AFTComboBox, ByRef Description As String, ByRef ErrorsExist As Boolean, Optional ByRef ZeroPressureAllowed As Boolean = True)
	End Sub
	
	''' <summary>
	''' textType 0 gives the full name, 1 the axis symbol and 2 the short name. Codes are 0
	''' volumetric, 1 mass, 2 velocity, 3 Reynolds, 4 shear rate and 99 generic flow. An unknown
	''' code or textType returns Nothing, which &amp; treats as an empty string.
	''' </summary>
	Public Function FlowParameterText(ByRef FlowType As Integer, Optional ByRef textType As Integer = 0) As String
		
		Select Case textType
			Case 0
				Select Case FlowType
					Case 0
						FlowParameterText = "Volumetric Flow Rate"
					Case 1
						FlowParameterText = "Mass Flow Rate"
					Case 2
						FlowParameterText = "Velocity"
					Case 3
						FlowParameterText = "Reynolds Number"
                    Case 99
                        FlowParameterText = "Flow Parameter"
                    Case 4
                        FlowParameterText = "8V/D - Shear Rate"
				End Select
			Case 1
				Select Case FlowType
					Case 0
						FlowParameterText = "Q"
					Case 1
						FlowParameterText = "m' "
					Case 2
						FlowParameterText = "V"
					Case 3
						FlowParameterText = "Re"
                    Case 99
                        FlowParameterText = "Flow"
                    Case 4
                        FlowParameterText = "8V/D"
				End Select
			Case 2
				Select Case FlowType
					Case 0
						FlowParameterText = "Volumetric"
					Case 1
						FlowParameterText = "Mass"
					Case 2
						FlowParameterText = "Velocity"
					Case 3
						FlowParameterText = "Reynolds"
                    Case 99
                        FlowParameterText = "Flow"
                    Case 4
                        FlowParameterText = "8V/D - Shear Rate"
				End Select
		End Select
	End Function
	
	''' <summary>
	''' Direction matters only for textType 0, where 0 appends " Loss", 1 appends " Rise" and 2 adds
	''' nothing; e.g. (1, 0, 0) gives "Pressure Loss", (0, 1, 0) gives "Head Rise" and (1, 0, 1)
	''' gives "dP". With textType 0, an unmatched type still picks up the suffix, giving " Loss".
	''' </summary>
	Public Function PressureParameterText(ByRef PressureType As Integer, Optional ByRef Direction As Integer = 0, Optional ByRef textType As Integer = 0, Optional ByRef NPSHFlag As Boolean = False) As String
		Dim tmpstring As String
		
		tmpstring = ""
		If Not NPSHFlag Then
			
			Select Case textType
				Case 0
					Select Case PressureType
						Case 0
							tmpstring = "Head"
						Case 1
							tmpstring = "Pressure"
                        Case 4
                            tmpstring = "Jm"
						Case 5
							tmpstring = "Head Gradient"
						Case 6
							tmpstring = "Pressure Gradient"
                        Case 7
                            tmpstring = "Tau - Shear Stress"
					End Select
					Select Case Direction
						Case 0
							tmpstring = tmpstring & " Loss"
						Case 1
							tmpstring = tmpstring & " Rise"
						Case 2 ' no loss or rise specifier
					End Select
				Case 1
					Select Case PressureType
						Case 0
							tmpstring = "dH"
						Case 1
							tmpstring = "dP"
                        Case 4
                            tmpstring = "Jm"
						Case 5
							tmpstring = "dH/dx"
						Case 6
							tmpstring = "dP/dx"
                        Case 7
                            tmpstring = "Tau"
					End Select
				Case 2
					Select Case PressureType
						Case 0
							tmpstring = "Head"
						Case 1
							tmpstring = "Pressure"
                        Case 4
                            tmpstring = "Jm"
						Case 5
							tmpstring = "Head Gradient"
						Case 6
							tmpstring = "Pressure Gradient"
                        Case 7
                            tmpstring = "Tau - Shear Stress"
					End Select
			End Select
		Else
			
			' NPSH labels exist only for types 0 and 1 with textType 0 or 1; any other combination
			' returns an empty string, and Direction is ignored.
			Select Case textType
				Case 0
					Select Case PressureType
						Case 0
							tmpstring = "Net Positive Suction Head Required"
						Case 1
							tmpstring = "Net Positive Suction Pressure Required"
					End Select
				Case 1
					Select Case PressureType
						Case 0
							tmpstring = "NPSHR"
						Case 1
							tmpstring = "NPSPR"
					End Select
			End Select
		End If
		
		PressureParameterText = tmpstring
	End Function
	
	
	
	
	
    ''' <summary>
    ''' Builds a "|"-separated list for a grid combo cell according to the row's GridDataType, and
    ''' returns an empty string for any type not handled here.
    ''' </summary>
    Function GetGridPipeString(ByRef GridType As Integer, Optional ByRef CurrentType As Integer = 0, Optional ByRef IsPump As Boolean = False, Optional ByVal UsePressureNotDeltaP As Boolean = False) As String
        Dim CurrentUnitsGroup As Integer
        Dim Separator As String
        Dim DataString As String
        Dim IsFirstFlag As Boolean
        Dim Index As Integer

        Separator = "|"

        DataString = ""
        IsFirstFlag = True

        Select Case GridType
            Case GridDataType.gridDataTypeFlowParameter
                Index = 0
                Do
                    If Not IsFirstFlag Then
                        DataString = DataString & Separator
                    End If

                    ' Separators are added for every index, but pumps get text only for indices 0
                    ' and 1. A pump list is therefore "Volumetric Flow Rate|Mass Flow Rate||",
                    ' with empty entries at positions 2 and 3. Index 4 (shear rate) is never
                    ' reached.
                    If Not IsPump Or Index <= 1 Then
                        DataString = DataString & FlowParameterText(Index)
                    End If

                    IsFirstFlag = False
                    Index = Index + 1
                Loop Until Index = 4

            Case GridDataType.gridDataTypeFlowUnits
                ' Type 3 (Reynolds) returns "None" at once, with no unit list. Any type not listed
                ' leaves the group at its default of 0.
                Select Case CurrentType
                    Case 0
                        CurrentUnitsGroup = 4
                    Case 1
                        CurrentUnitsGroup = 5
                    Case 2
                        CurrentUnitsGroup = 3
                    Case 3
                        GetGridPipeString = "None"
                        Exit Function
                End Select
                DataString = DataString & GetGridComboUnitString(CurrentUnitsGroup)

            Case GridDataType.gridDataTypePressureParameter
                'initially
                Index = 1
                ' The loop starts at 1 and stops at 2, so the list has a single entry: "Pressure
                ' Rise" for pumps, "Pressure" when UsePressureNotDeltaP is set, otherwise
                ' "Pressure Loss". Head (0) is never offered.
                Do
                    If Not IsFirstFlag Then
                        DataString = DataString & Separator
                    End If

                    If IsPump Then
                        DataString = DataString & PressureParameterText(Index, 1, 0)
                    Else
                        If UsePressureNotDeltaP Then
                            DataString = DataString & PressureParameterText(Index, 2, 0)
                        Else
                            DataString = DataString & PressureParameterText(Index, 0, 0)
                        End If
                    End If

                    IsFirstFlag = False
                    Index = Index + 1
                Loop Until Index = 2

            Case GridDataType.gridDataTypePressureUnits

                ' Pressure type 1 uses group 6 for pressure and group 11 for pressure drop; any
                ' other type falls back to group 0.
                Select Case CurrentType
                    Case 0
                        CurrentUnitsGroup = 0
                    Case 1
                        If UsePressureNotDeltaP Then
                            CurrentUnitsGroup = 6
                        Else
                            CurrentUnitsGroup = 11
                        End If
                End Select
                DataString = DataString & GetGridComboUnitString(CurrentUnitsGroup)

            Case GridDataType.gridDataTypeEfficiencyParameter
                'initially
                Index = 0
                Do
                    If Not IsFirstFlag Then
                        DataString = DataString & Separator
                    End If

                    DataString = DataString & EfficiencyParameterText(Index, 0)

                    IsFirstFlag = False
                    Index = Index + 1
                Loop Until Index = 2

            Case GridDataType.gridDataTypeEfficiencyType

                ' Type 0 returns just "Percent", and a group of -1 skips the unit lookup. Type 1
                ' returns group 9's unit list, and any other value leaves the group at 0, so that
                ' group's list is returned.
                Select Case CurrentType
                    Case 0
                        DataString = "Percent"
                        CurrentUnitsGroup = -1
                    Case 1 '"Kw"
                        CurrentUnitsGroup = 9
                End Select


                If CurrentUnitsGroup >= 0 Then
                    DataString = DataString & GetGridComboUnitString(CurrentUnitsGroup)
                End If
        End Select

        GetGridPipeString = DataString

    End Function
	
	''' <summary>
	''' Returns True at the first nonzero value among the first mvarNumConstants entries; a count of
	''' zero or less returns False. A count larger than the array raises an index-out-of-range
	''' exception.
	''' </summary>
	Public Function PolyDataExists(ByRef mvarNumConstants As Integer, ByRef mvarConstants() As Single) As Boolean
		Dim intIndex As Integer
		
		Dim mblnPolyDataExists As Boolean
		
		mblnPolyDataExists = False
		
		For intIndex = 0 To mvarNumConstants - 1
			If mvarConstants(intIndex) <> 0 Then
				mblnPolyDataExists = True
				Exit For
			End If
		Next 
		PolyDataExists = mblnPolyDataExists
	End Function
End Module
