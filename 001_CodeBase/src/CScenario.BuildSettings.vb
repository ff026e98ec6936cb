' Reads one scenario's settings from keyed input lines into class fields and into a
' caller-supplied SolutionInfo structure. BuildSettings first hands over the source data through
' SendDataToReadMod. It then pulls each key with GetInputLine and converts the text with CInteger,
' CSingle, CLong, CBoolean or SplitValueAndUnits. The checklist, analysis type, workspace view and
' output file name are filled only for scenario index 0, while the tolerance, limit and iteration
' settings are read for every index. A missing key generally leaves the value already held, so the
' structure's incoming contents act as defaults, and most failed value-and-units splits stop the
' read with ErrLocation naming the item.
Imports CodeBase.Units
Imports CodeBase.Math
Imports System.Runtime.InteropServices

Partial Friend Class CScenario

#Region "Member Variables"
	''' <summary>
	''' Workspace position and zoom are set only while reading scenario index 0, and only when the
	''' matching key is present; otherwise the earlier value stays.
	''' </summary>
	Private ScenarioLastWorkspaceXValue As Single
	Private ScenarioLastWorkspaceYValue As Single
	Private ScenarioLastZoom As Single

	''' <summary>
	''' Nine checklist flags, indices 0 through 8, filled from the ChecklistFlags line by
	''' GetIntArray.
	''' </summary>
	Private ScenarioChecklist(8) As Integer
	''' <summary>
	''' A name already held here before BuildSettings runs takes precedence over the OutputFile key
	''' read from the data.
	''' </summary>
	Private mvarScenarioOutputFileName As String
	Private ScenarioAnalysisType As Integer
	''' <summary>
	''' These are integer selectors read only for index 0. Without their keys, GSC access becomes 2
	''' and sizing design type becomes 1, PFA access is always reset to 0, and the SSL model keeps
	''' its prior value.
	''' </summary>
	Private ScenarioGscAccess As Integer
	Private ScenarioSSLModel As Integer
	Private ScenarioSizingDesignType As Integer
	Private ScenarioPFAAccess As Integer
#End Region

#Region "File Operation Routines"
	''' <summary>
	''' ScenarioIndex 0 reads this instance's data and also fills the scenario-level fields; any
	''' other index reads the manager's scenario at that index and fills only LocalSettingsUDT.
	''' LocalSettingsUDT is ByRef and most items are assigned only when present, so the caller must
	''' pass it already holding the values it wants kept.
	''' </summary>
	Private Sub BuildSettings(ByRef ScenarioIndex As Integer, ByRef LocalSettingsUDT As COMPDATA.SolutionInfo, ByRef ErrLocation As String)

		'=======================================================================================================================
		'   Subroutine:     BuildSettings
		'
		'   Description:    Takes Contents Of File Buffer And Assigns Items From File Into Output Variables
		'   (INOUT)             ByRef ScenarioIndex As Integer
		'   (INOUT)             ByRef LocalSettingsUDT As SolutionInfo
		'   (INOUT)             ByRef ErrLocation As String
		'
		'=======================================================================================================================
		If EXE_Mode Then On Error Resume Next
		' This stays 0 throughout, so every "ItemsRead = 0 And ProceedOnError" test is False. A
		' missing key therefore never ends the routine and simply falls through to a default or to
		' the value already held. With EXE_Mode set, a runtime error skips the failing statement
		' instead of ending the routine.
		Dim ProceedOnError As Short = 0
		Dim ValueString As String
		Dim ArrayCount As Integer
		Dim Elements As Integer
		Dim ItemsRead As Integer
		ErrLocation = ""

		' This runs before every GetInputLine call. Index 0 sends this instance's data, and any
		' other index sends the data of the ScenarioMgr scenario at that index.
		If ScenarioIndex = 0 Then
			Call SendDataToReadMod(0)    'First Scenario For Inputs File, Last For Scenario File
		Else
			Call COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(0)
		End If

		If ScenarioIndex = 0 Then
			Call GetInputLine("ChecklistFlags", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				ErrLocation = "ChecklistFlags"
				' Elements = -1 is passed to GetIntArray with ScenarioChecklist as the
				' destination. A positive ArrayCount afterwards ends BuildSettings here with
				' ErrLocation still set to "ChecklistFlags", so none of the later items are read.
				Elements = -1
				Call GetIntArray(ValueString, 0, Elements, ScenarioChecklist, ArrayCount, ErrLocation, False)
				If ArrayCount > 0 Then
					Exit Sub
				End If
			End If

			'============================================================================
			'   Analysis type
			'============================================================================
			Call GetInputLine("AnalysisType", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				' When GetAppNumber matches either of the two tested app numbers, a 2 becomes 1;
				' under any other app, a 3 becomes 1. For example, 2 under another app stays 2,
				' and 3 under a tested app stays 3.
				ScenarioAnalysisType = CInteger(ValueString, False)
				If GetAppNumber("") = appNumbers.appNumberImpulse Or GetAppNumber("") = appNumbers.appNumberXStream Then
					If ScenarioAnalysisType = 2 Then
						ScenarioAnalysisType = 1
					End If
				Else
					If ScenarioAnalysisType = 3 Then
						ScenarioAnalysisType = 1
					End If
				End If
			Else
				' With the key absent, the default is 3 for the two tested app numbers and 1 for
				' every other app.
				If GetAppNumber("") = appNumbers.appNumberImpulse Or GetAppNumber("") = appNumbers.appNumberXStream Then
					ScenarioAnalysisType = 3
				Else
					ScenarioAnalysisType = 1
				End If
			End If ' read item

			'=============================================================================
			'   GSC access
			'=============================================================================
			Call GetInputLine("GSC Access", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				ScenarioGscAccess = CInteger(ValueString, False)
			Else
				ScenarioGscAccess = 2
			End If ' read item

			'=============================================================================
			'   SSL Model
			'=============================================================================
			Call GetInputLine("SLRModel", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			' There is no else branch, so without SLRModel the previous ScenarioSSLModel value is
			' kept.
			If ItemsRead > 0 Then
				ScenarioSSLModel = CInteger(ValueString, False)
			End If 'read item

			'=============================================================================
			'   Cost Calc Mode
			'=============================================================================
			Call GetInputLine("CostCalcMode", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				ScenarioCostCalcMode = CInteger(ValueString, False)
			Else											'prior to build 4900 this item was not in the input file
				ScenarioCostCalcMode = 0
			End If ' read item

			'      These items should be moved into the UDT
			Call GetInputLine("SizingAccess", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				ScenarioSizingDesignType = CInteger(ValueString, False)
			Else
				ScenarioSizingDesignType = 1
			End If

			'=============================================================================
			'   PFA Access
			'=============================================================================
			ScenarioPFAAccess = 0
		End If                            'ScenarioIndex = 0 case

		' The view values are parsed with CSingle and stored only when their keys are present, so
		' an absent key leaves the earlier view unchanged.
		If ScenarioIndex = 0 Then                       'these inputs are only permitted at the scenario file level
			Call GetInputLine("LastWorkspaceXValue", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				ScenarioLastWorkspaceXValue = CSingle(ValueString, True, False)
			End If

			Call GetInputLine("LastWorkspaceYValue", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				ScenarioLastWorkspaceYValue = CSingle(ValueString, True, False)
			End If

			Call GetInputLine("Zoom", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				ScenarioLastZoom = CSingle(ValueString, True, False)
			End If

			Call GetInputLine("BackgroundPicturePath", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			If ItemsRead > 0 Then
				If ScenarioIndex = 0 Then ScenarioBackgroundPicturePath = Trim(ValueString) Else mvarParentBackgroundPicturePath = Trim(ValueString)
			End If
		End If                            'EndIf of ScenarioIndex = 0

		' From here on, items are read for every scenario index and written only into
		' LocalSettingsUDT; each absent key leaves the matching field as the caller passed it.
		Call GetInputLine("PresTolType", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.PressureType = CInteger(ValueString, False)

		Call GetInputLine("PresAbsTolType", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.AbsPressureType = CInteger(ValueString, False)

		Call GetInputLine("PresAbsTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			' The item's label goes into ErrLocation before the split, and a nonempty ErrLocation
			' after the split ends BuildSettings with that text left for the caller.
			ErrLocation = "Absolute Pressure Tolerance"
			Call SplitValueAndUnits(ValueString, LocalSettingsUDT.AbsPressure, LocalSettingsUDT.PressureUnits, ErrLocation)
			If Len(ErrLocation) > 0 Then
				Exit Sub
			End If
			' When the units are found, their family decides AbsPressureType: family 0 gives 0 and
			' anything else gives 1. Because this runs after PresAbsTolType is read, the units
			' override the type read from the data.
			If UnitsExist(LocalSettingsUDT.PressureUnits) Then
				If IsUnitsInFamily(0, LocalSettingsUDT.PressureUnits) Then
					LocalSettingsUDT.AbsPressureType = 0
				Else
					LocalSettingsUDT.AbsPressureType = 1
				End If
			End If
		End If

		Call GetInputLine("PresRelTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.RelPressure = CSingle(ValueString, True, False)

		Call GetInputLine("Exhaustive", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.UseExhaustivePressureTolerance = CBoolean(ValueString)

		Call GetInputLine("EnthTolType", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.TemperatureEnthalpyType = CInteger(ValueString, False)

		Call GetInputLine("EnthAbsTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			ErrLocation = "Absolute Enthalpy Tolerance"
			' Unlike pressure and flow, no type is derived from the enthalpy units;
			' TemperatureEnthalpyType comes only from EnthTolType.
			Call SplitValueAndUnits(ValueString, LocalSettingsUDT.AbsTemperatureEnthalpy, LocalSettingsUDT.TemperatureEnthalpyUnits, ErrLocation)
			If Len(ErrLocation) > 0 Then
				Exit Sub
			End If
		End If

		Call GetInputLine("EnthRelTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.RelTemperatureEnthalpy = CSingle(ValueString, True, False)

		Call GetInputLine("FlowTolType", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.FlowType = CInteger(ValueString, False)

		Call GetInputLine("FlowAbsTolType", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.AbsFlowType = CInteger(ValueString, False)

		Call GetInputLine("FlowAbsTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			ErrLocation = "Absolute Flow Tolerance"
			Call SplitValueAndUnits(ValueString, LocalSettingsUDT.AbsFlow, LocalSettingsUDT.FlowUnits, ErrLocation)
			If Len(ErrLocation) > 0 Then
				Exit Sub
			End If
			' This follows the same rule as pressure but tests family 4: units in that family set
			' AbsFlowType to 0 and all others set it to 1, overriding FlowAbsTolType.
			If UnitsExist(LocalSettingsUDT.FlowUnits) Then
				If IsUnitsInFamily(4, LocalSettingsUDT.FlowUnits) Then
					LocalSettingsUDT.AbsFlowType = 0
				Else
					LocalSettingsUDT.AbsFlowType = 1
				End If
			End If
		End If

		Call GetInputLine("FlowRelTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.RelFlow = CSingle(ValueString, True, False)

		Call GetInputLine("ConsTolType", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.ConcentrationType = CInteger(ValueString, False)

		Call GetInputLine("ConsAbsTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			ErrLocation = "Absolute Consentration Tolerance"
			Call SplitValueAndUnits(ValueString, LocalSettingsUDT.AbsConcentration, LocalSettingsUDT.ConcentrationUnits, ErrLocation)
			' A failed concentration split does not stop the read: the units fall back to
			' "Percent" and reading continues. The leftover ErrLocation text is cleared if the
			' routine reaches its end.
			If Len(ErrLocation) > 0 Then
				LocalSettingsUDT.ConcentrationUnits = "Percent"
			End If
		End If

		Call GetInputLine("ConsRelTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.RelConcentration = CSingle(ValueString, True, False)

		Call GetInputLine("Method", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			LocalSettingsUDT.SolutionMethod = CInteger(ValueString, False)
			' Values outside 2 through 7 are forced to 5; for example, 9 or 0 becomes 5, while 4
			' is kept.
			If LocalSettingsUDT.SolutionMethod < 2 Or LocalSettingsUDT.SolutionMethod > 7 Then LocalSettingsUDT.SolutionMethod = 5
		End If

		'      the length units are used as a flag to indicate that segmenting the
		'      HEX module should be performed.  if the length units exist (prior to the
		'      use of the lengths then the HEXes are segmented, otherwise they are not
		Call GetInputLine("Segment Units", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.LengthSegmentUnits = Trim(ValueString)

		Call GetInputLine("Segments", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			LocalSettingsUDT.LengthSegments = CSingle(ValueString, True, False)
			' Segment Units is read first so this test sees the current units. A count below 1
			' becomes 2 only when the units are "None": 0 with "None" gives 2, while 0 with any
			' other units stays 0.
			If LocalSettingsUDT.LengthSegments < 1 And LocalSettingsUDT.LengthSegmentUnits = "None" Then LocalSettingsUDT.LengthSegments = 2.0#
		End If

		Call GetInputLine("Mach Size", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.MachSize = CSingle(ValueString, True, False)

		Call GetInputLine("IsothermalTemp", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.IsothermalTemperature = CSingle(ValueString, True, False)

		Call GetInputLine("IsothermalTempUnits", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.IsothermalTemperatureUnits = Trim(ValueString)

		Call GetInputLine("UsePipeIsothermal", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.UsePipeIsothermalWhenAvailable = CBoolean(ValueString)

		Call GetInputLine("UseLumpedMethodToInitialize", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.UseLumpedMethodToInitialize = CBoolean(ValueString)
		' Solution methods 6 and 7 always turn this flag off, even when the key is absent or true.
		' The check must therefore follow both the Method and the UseLumpedMethodToInitialize
		' reads; with Method absent, the method already in the structure decides.
		If LocalSettingsUDT.SolutionMethod = 6 Or LocalSettingsUDT.SolutionMethod = 7 Then LocalSettingsUDT.UseLumpedMethodToInitialize = False

		Call GetInputLine("RelaxationType", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.RelaxationType = CInteger(ValueString, False)

		Call GetInputLine("FlowRelaxation", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.FlowRelaxation = CSingle(ValueString, True, False)

		Call GetInputLine("PresRelaxation", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.PressureRelaxation = CSingle(ValueString, True, False)

		Call GetInputLine("ResistRelaxation", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.ResistanceRelaxation = CSingle(ValueString, True, False)

		Call GetInputLine("TempLimitUpper", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			ErrLocation = "Upper Temperature Limit"
			' The upper and lower temperature limits share one units field, so when both keys are
			' present the lower limit's units are the ones that remain.
			Call SplitValueAndUnits(ValueString, LocalSettingsUDT.MaxTemperatureLimit, LocalSettingsUDT.MaxMinTemperatureLimitUnits, ErrLocation)
			If Len(ErrLocation) > 0 Then
				Exit Sub
			End If
		End If

		Call GetInputLine("TempLimitLower", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			ErrLocation = "Lower Temperature Limit"
			Call SplitValueAndUnits(ValueString, LocalSettingsUDT.MinTemperatureLimit, LocalSettingsUDT.MaxMinTemperatureLimitUnits, ErrLocation)
			If Len(ErrLocation) > 0 Then
				Exit Sub
			End If
		End If

		Call GetInputLine("PresLimitUpper", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			ErrLocation = "Upper Pressure Limit"
			' The pressure limits share their units field in the same way, with the lower limit
			' read last.
			Call SplitValueAndUnits(ValueString, LocalSettingsUDT.MaxPressureLimit, LocalSettingsUDT.MaxMinPressureLimitUnits, ErrLocation)
			If Len(ErrLocation) > 0 Then
				Exit Sub
			End If
		End If

		Call GetInputLine("PresLimitLower", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then
			ErrLocation = "Lower Pressure Limit"
			Call SplitValueAndUnits(ValueString, LocalSettingsUDT.MinPressureLimit, LocalSettingsUDT.MaxMinPressureLimitUnits, ErrLocation)
			If Len(ErrLocation) > 0 Then
				Exit Sub
			End If
		End If

		Call GetInputLine("FlowBalance", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.FlowBalance = CBoolean(ValueString)

		Call GetInputLine("EnergyBalance", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.EnergyBalance = CBoolean(ValueString)

		Call GetInputLine("ConcentrationBalance", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.ConcentrationBalance = CBoolean(ValueString)

		Call GetInputLine("Maximum Iterations", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.MaxIterations = CInteger(ValueString, False)

		Call GetInputLine("Maximum Local Iterations", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		' Max_Local_Iterations and, below, SolverNonProgressIterations go through CLong, while the
		' other counts use CInteger.
		If ItemsRead > 0 Then LocalSettingsUDT.Max_Local_Iterations = CLong(ValueString, False)

		Call GetInputLine("MaxLocalIterationRetries", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.MaxLocalIterationRetries = CInteger(ValueString, False)

		Call GetInputLine("NumInternalSectionsSimplied", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.NumInternalSectionsForSimpliedMethods = CInteger(ValueString, False)

		Call GetInputLine("Local Iteration Tolerance", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.ToleranceOnLocalIteration = CSingle(ValueString, True, False)

		Call GetInputLine("SolverNonProgress", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.SolverNonProgressIterations = CLong(ValueString, False)

		Call GetInputLine("Keep Iteration History", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.KeepHistory = CInteger(ValueString, False)

		Call GetInputLine("Matrix Method", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.MatrixMethod = CInteger(ValueString, False)

		Call GetInputLine("GS Relax", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.GSRelax = CSingle(ValueString, True, False)

		Call GetInputLine("AutoDetect", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		' The AutoDetect key feeds MaxIterBetweenFlowChangeLowering; the key and field names
		' differ, so search by key when tracing what the data sets.
		If ItemsRead > 0 Then LocalSettingsUDT.MaxIterBetweenFlowChangeLowering = CInteger(ValueString, False)

		Call GetInputLine("AutoRelax", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.UseAutoRelaxWhenFixed = CInteger(ValueString, False)

		' This is called only after every iteration, relaxation and auto-relax item has been read,
		' and before the HEX section and resistance items.
		Call SetLocalIterationVars(2, -1, True)

		Call GetInputLine("NumHEXThermSections", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.NumHEXThermSections = CInteger(ValueString, False)

		Call GetInputLine("CheckRelaxResistance", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.CheckRelaxResistance = CBoolean(ValueString)

		Call GetInputLine("ResistanceTol", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.ResistanceTol = CSingle(ValueString, True, False)

		Call GetInputLine("DisableEnthalpyMatchLogic", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.DisableEnthalpyMatchLogic = CBoolean(ValueString)

		Call GetInputLine("UseImprovedStagStaticMethod", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.UseImprovedStagStaticMethod = CBoolean(ValueString)

		Call GetInputLine("PressureMinAllowed", ItemsRead, ValueString, ErrLocation)
		If ItemsRead = 0 And ProceedOnError Then
			Exit Sub
		End If
		If ItemsRead > 0 Then LocalSettingsUDT.PressureMinAllowed = CSingle(ValueString, True, False)

		' The output name is resolved only for index 0, and a name already held in
		' mvarScenarioOutputFileName wins over the OutputFile value.
		If ScenarioIndex = 0 Then
			Call GetInputLine("OutputFile", ItemsRead, ValueString, ErrLocation)
			If ItemsRead = 0 And ProceedOnError Then
				Exit Sub
			End If
			' In both branches the name is cleared when OutputFileNameDifferentFromInput returns
			' True, so the field ends either holding a name that passed that check or empty.
			If Not EmptyString(mvarScenarioOutputFileName) Then
				If OutputFileNameDifferentFromInput(mvarScenarioOutputFileName) Then
					mvarScenarioOutputFileName = ""
				End If

			Else                                'no file name passed during program load
				If Not EmptyString(ValueString) And ItemsRead > 0 Then
					mvarScenarioOutputFileName = ValueString
					If OutputFileNameDifferentFromInput(mvarScenarioOutputFileName) Then
						mvarScenarioOutputFileName = ""
					End If
				Else                                                    'no file passed at commend line and read attempt fails
					mvarScenarioOutputFileName = ""
				End If
			End If                              'If Not EmptyString(mvarScenarioOutputFileName) Then
		End If                    'If ScenarioIndex = 0 Then

		' Applying Not to a Short of 0 yields -1, which counts as True, so a run that gets this
		' far always returns an empty ErrLocation; only the early exits hand back a nonempty one.
		If Not ProceedOnError Then ErrLocation = ""

	End Sub
#End Region

End Class
