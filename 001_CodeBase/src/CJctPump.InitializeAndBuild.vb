' Sets up, updates and serializes the data of a pump-type junction. InitializeJctType gives every
' setting its default and creates the motor, VFD, four-quadrant and two transient data sets. The
' Clear and Add methods later empty, release or extend those sets. During a transient run,
' TransientUpdate reads one of the two transient tables and writes the solver's speed or control
' set point, and UpdateSolverControlPoint copies the solver's current flow or pressure back into
' the control point. BuildJctTypeData flattens the settings and data sets into one comma-separated
' string whose field order is the record layout. It calls the data sets directly, so they must
' exist first, as InitializeJctType ensures.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Partial Friend Class CJctPump
	
	'Conditions
	
	'Pressure/Flow/Power units
	
	'Pump Configuration data
	
	'Transient data

	'Shaft Seal Drag data

	'Geometric Data
	
    'Control Settings/Parameters
	
	'Remote Junction Data
	
	'Property (Efficiency/Density) Data
	
	'Slurry/Chemical Mixture Deration
	
	'Pump Optimization Data
	

	'Pump Efficiency Data
	
	'Valve Parameters (for valve simulation)
	
	'Other Parameters for transient simulation
	
	'4 Quadrant pump data
	
	'Surge Properties

    'Pump control point when solving in equivalent forward problem

	'Calculated Pump Efficiency/Head/Flow

    'Allowable Operating Range

	'Simulation results

    ' Total Pump Inertia Estimation Data
	
	Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)

		' Index selects one of the two tables (0 or 1) that InitializeJctType creates. With
		' TerminateObject the table is dropped entirely; otherwise it is kept and emptied, so
		' later AddXYData calls on it still work.
		If TerminateObject = True Then
            'UPGRADE_NOTE: Object mvarTransientData() may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            mvarTransientData(Index) = Nothing
        Else
            ' Precondition: the table must still exist, because this branch does not recreate a
            ' released table the way ClearAllMotorAndVFDEffData does.
            With mvarTransientData(Index)
                .ClearAllXYData()

                ' Resets the table to a single Y column with the same X units InitializeJctType
                ' gives new tables, so a cleared table matches a fresh one.
                .ResetNumYGroups(1)

                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
            End With
        End If
	End Sub

	''' <summary>
	''' Empties the motor and VFD efficiency data sets and resets their units to "None"; with
	''' TerminateObject both sets are released instead.
	''' </summary>
	Public Sub ClearAllMotorAndVFDEffData(Optional ByRef TerminateObject As Boolean = False)
		If TerminateObject = True Then
			mvarMotorEfficiency = Nothing
			mvarVFDEfficiency = Nothing
		Else
			' Missing sets are recreated, so clearing after a terminate leaves an empty, usable
			' set rather than Nothing.
			If mvarMotorEfficiency Is Nothing Then mvarMotorEfficiency = New CRawDataSet
			With mvarMotorEfficiency
				.ClearAllXYData()
				.XUnits = "None"
				.YUnits(1) = "None"
			End With
			If mvarVFDEfficiency Is Nothing Then mvarVFDEfficiency = New CRawDataSet
			With mvarVFDEfficiency
				.ClearAllXYData()
				.XUnits = "None"
				.YUnits(1) = "None"
			End With
		End If
	End Sub
	
	''' <summary>
	''' Adds a point (motor load, efficiency) after the last one of the motor efficiency data.
	''' </summary>
	Public Sub AddMotorEff(ByVal Load As Single, ByVal Efficiency As Single)
		' Lazy creation lets points be added even after ClearAllMotorAndVFDEffData released the
		' set.
		If mvarMotorEfficiency Is Nothing Then mvarMotorEfficiency = New CRawDataSet
		mvarMotorEfficiency.AddXYData(Load, Efficiency)
	End Sub

	''' <summary>
	''' Adds a point (speed, efficiency) after the last one of the VFD efficiency data.
	''' </summary>
	Public Sub AddVFDEff(ByVal Speed As Single, ByVal Efficiency As Single)
		' Same lazy creation as AddMotorEff, for the VFD set.
		If mvarVFDEfficiency Is Nothing Then mvarVFDEfficiency = New CRawDataSet
		mvarVFDEfficiency.AddXYData(Speed, Efficiency)
	End Sub

	''' <summary>
	''' Resets every pump setting to its default and returns the junction's type name, pipe limit
	''' and a special condition of 0 through the ByRef arguments. It must run before
	''' BuildJctTypeData, TransientUpdate or ClearAllTransientData, because it creates the data sets
	''' those methods use without a Nothing check.
	''' </summary>
	Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)

		Dim index As Integer
		Dim pumpConfig() As CPumpConfiguration
		
		' In EXE mode a failing assignment is skipped and execution moves to the next line, so the
		' remaining defaults are still set; otherwise an error propagates to the caller.
		If GlobalMod.EXE_Mode Then
			On Error Resume Next
		End If
		
		JctName = JctTypeName
		MaxNumPipes = mvarMaxNumPipes
		
		SpcCond = 0
		
		'Add initialization of specific property variables for present junction type
		
		PumpState = 0
		PumpType = 0
		DesignFlowHeadUnits = "None"
		Stagnation = 0
		
		SlurryFlowType = 0
		SlurryFlowMultiplier = 1
		
		SlurryDerateMethod = 0
		SlurryDeratePercentFines = 0
		SlurryDerateImpellerSizeUnits = "None"
		SlurryDerateImpellerSize = 0
		SlurryDerateImpellerLink = 1
        SlurryEffDeratingType = 0
		SlurryEffDeratingValue = 1

		' The three user values start at -1, while PumpCQ, PumpCH and PumpCE further down start at
		' 1.
		UserPumpCH = -1 : UserPumpCQ = -1 : UserPumpCE = -1
		
		SubmergedPump = 0
        SubmergedPumpPressureType = 0
		SubmergedPumpPressureUnits = "None"
		SubmergedPumpTemperatureUnits = "None"
		
		' Pressure and flow types follow the global parameter data, and their units are the
		' preferred units for those types, so a new pump starts in the user's current unit system;
		' power gets no unit.
		PressureType = ParameterData.PressureType
        PressureUnits = GetPreferredPressureUnits(PressureType, True)
		FlowType = ParameterData.FlowType
		FlowUnits = GetPreferredFlowUnits(FlowType)
		PowerType = 0
		PowerUnits = "None"
		CurrentConfig = 0
		mvarNumConfigs = 0
		ReDim pumpConfig(1)
		
		'Reference Density Values
		RefDensityType = refdensityEnum.NoCorrection
		RefDensityUserUnits = "None"
		
		' CurrentSealDrag -1 together with NumSealDrags 0 means BuildJctTypeData writes a count of
		' 0 and no seal drag entries.
		Speed = 1
		ImpellerData = 1001
		CurrentSealDrag = -1
		NumSealDrags = 0
		ShaftSizeUnits = "None"
		MaxMinImpellerDiaUnits = "None"
		ControlType = 0
		ControlValue = 0
		ControlUnits = "None"
		ControlPressureStagnation = 1
		ControlIfExceeded = 0
		
		RemoteJct = 0
		RemoteJctInOut = 1
		ThermalEffType = 0
		ThermalPercentage = 0
		ThermalPercentageUnits = "Percent"
		
		NumPumps = 0
		mvarOptimizeFlag = 0
		PumpListName = "None"
		LinkData = 0
		ClearConstraints()

		NominalEfficiencyUnits = "None"
		NominalNPSHUnits = "None"

		JctCostDBDesc = "NA"
		
		' New, empty motor and VFD efficiency sets, which BuildJctTypeData serializes directly.
		mvarMotorEfficiency = New CRawDataSet
		With mvarMotorEfficiency
			.XUnits = "None"
			.YUnits(1) = "None"
		End With
		mvarVFDEfficiency = New CRawDataSet
		With mvarVFDEfficiency
			.XUnits = "None"
			.YUnits(1) = "None"
		End With
		
        ' The four-quadrant set gets two Y columns, the same count BuildJctTypeData resets it to
        ' when FourQuadSource is positive.
        FourQuadSource = 0
        NumAngleIncr = 0
		FourQuadDataAngleType = 0
		FourQuadData = New CRawDataSet
		With FourQuadData
			.ResetNumYGroups(2)
			.XUnits = "None"
			.YUnits(1) = "None"
			.YUnits(2) = "None"
		End With
		
		PumpCQ = 1
		PumpCH = 1
		PumpCE = 1

        PumpState = 0

		'Following parameter used in transient simulations
		'-------------------------------------------------------------
		RatedPumpSpeedRPM = 0
        TransientModel = 0
        Inertia = 0
        InertiaUnits = "None"

        ' Synchronous speed and every inertia-estimate input start at -1 with unit "None"; only
        ' UseSystemProperties starts True.
        SynchronousSpeed = -1
        InertiaEstimate_RatedSpeed = -1
        InertiaEstimate_RatedHead = -1
        InertiaEstimate_RatedHeadUnits = "None"
        InertiaEstimate_RatedFlow = -1
        InertiaEstimate_RatedFlowUnits = "None"
        InertiaEstimate_RatedEff = -1
        InertiaEstimate_RatedEffUnits = "None"
        InertiaEstimate_FluidDensity = -1
        InertiaEstimate_FluidDensityUnits = "None"
        InertiaEstimate_UseSystemProperties = True

		IntegralCheckValve = False

		CloseVelocity = 0
		CloseVelocityUnits = "None"
		DeltaPressureType = ParameterData.PressureType
		DeltaPressure = 0 
		DeltaPressureUnits = "None"
		BackwardsRotationAllowed = True
		
		' Creates two transient tables and two event slots, indices 0 and 1, matching the two
		' tables BuildJctTypeData writes and TransientUpdate chooses between.
		For index = 0 To 1
			'UPGRADE_NOTE: Object mvarTransientData() may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			mvarTransientData(index) = New CRawDataSet
			With mvarTransientData(index)

				.ResetNumYGroups(1)
				.XUnits = ParameterData.PreferredUnits(24)
				.YUnits(1) = "None"
			End With
			' The event parameter, operator and both location/object pairs of each slot start at
			' -1.
			mvarEventParameter(index) = - 1
			mvarEventOperator(index) = - 1
			mvarEventValueUnits(index) = "None"
			mvarEventFirstLocation(index) = - 1
			mvarEventFirstObject(index) = - 1
			mvarEventSecondLocation(index) = - 1
			mvarEventSecondObject(index) = - 1
		Next index
		
		' These are Integers used as booleans: 0 is False and any other value is True, as
		' TransientUpdate tests them with = 0 and <> 0.
		PctDependentValues = 0 'False
        TransientSpecialCondition = 0 'False
		mvarRepeatTransient(0) = 0 'False
		mvarRepeatTransient(1) = 0 'False
		
		AbsoluteTime = 0 'False
		Periodic = 0 'False 
		ChoppedSine = 0 'False 
		Frequency = -1
		AmplitudeUnits = "None"

		FourQuadRatedConditions = 0 'False
		
		'Allowable Operating Range
		PORSourceType = - 1
		PORUpper = - 1
		PORLower = - 1
		AORLowFlowFullSpeed = - 1
		AORLowFlowMinSpeed = - 1
		AORHighFlowFullSpeed = - 1
		AORHighFlowMinSpeed = - 1
		AORFlowUnits = "None"
		MinPumpSpeed = - 1
		
		PipingGroup = "None"
		' Capability flags for this junction type: no pipe values or restricted area, but
		' constraints, events, cost data, special conditions and transient data are supported.
		' Transient data is not written to the output file, and reference pressure is not
		' supported.
		JctHasPipeValues = False
		JctHasRestrictedArea = False
		JctHasConstraints = True
        JctHasEvents = True
		JctHasCostData = True

        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False

        JctDirectionalType = True
		NumTransientOutput = 0
        NumTransientDataTypes = 0

	End Sub
	
	''' <summary>
	''' The first transient table at the simulation time, or, with events, the table of the last
	''' event taken (the junction's TransEventFlag) from that event's time (none yet: the steady
	''' values), for a compressor/fan on its curve: its speed in percent of the curve's speed (or
	''' of the steady speed) when it is not controlled, else its control set point in the control
	''' units (or in percent of the set point), converted as UpdateDensityDependentValues converts
	''' the set point for the solver. The fixed flow, rise and ratio types take no table.
	''' </summary>
	Public Sub TransientUpdate()
		Dim Value As Single
		Dim n As Integer
		' Example: with AbsoluteTime set, an event flag of 2 gives n = 1, the second table. A flag
		' of 0 gives n = -1, which exits on the next line and leaves the steady values in place.
		' Without AbsoluteTime, n stays 0.
		If AbsoluteTime <> 0 Then n = JctObj(ParentJctIndex).TransEventFlag - 1
		If Not TransientExists Or n < 0 Or PumpType <> 0 Then Exit Sub
		Value = SolveMod.TransientTableValue(mvarTransientData(n), RepeatTransient(n), JctObj(ParentJctIndex).EventStartTime)
		If ControlType = 0 Then
			' Example: a table value of 80 gives SpeedSolver 0.8 with absolute values, or 0.8
			' times SteadySpeed when values are percentages.
			SpeedSolver = If(PctDependentValues = 0, 1, SteadySpeed) * Value / 100
			Exit Sub
		End If
		' With percent values, the table scales the set point: ControlValue 500 and a table value
		' of 80 give 400 in ControlUnits.
		If PctDependentValues <> 0 Then Value = ControlValue * Value / 100
		Select Case ControlType
			Case 1
				' Flow set points are converted to CFS (type 1) or lbm/s (type 2) and multiplied
				' by NumberParallelPumps. Example: 400 with a conversion factor of 1 and 2
				' parallel pumps gives 800.
				mvarCompressorControlFlowVol = Value * UNITS.Convert_To_CFS(ControlUnits) * NumberParallelPumps
			Case 2
				mvarPumpControlFlow = Value * UNITS.Convert_To_lbm_s(ControlUnits) * NumberParallelPumps
			Case 4, 6
				' Pressure set points are converted using the ambient pressure at a junction
				' elevation: index 2 for control type 4 and index 1 for type 6. Control types 3
				' and 5 leave the stored set point unchanged.
				mvarPumpControlPressure = UNITS.ConvertPressure(Value, ControlUnits, "", SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(If(ControlType = 4, 2, 1)), 0))
		End Select
	End Sub
	
	''' <summary>
	''' Copies the solver's current flow or pressure into the control point for the control type.
	''' Types 1 and 2 take flow, 5 and 6 take suction pressure, and 3 and 4 take discharge pressure;
	''' any other type changes neither control point.
	''' </summary>
	Public Sub UpdateSolverControlPoint()

        Select Case ControlType
            Case 1, 2
                mvarPumpControlFlow = PumpFlowSolver
            Case 5, 6
                mvarPumpControlPressure = SuctionPressureSolver
            Case 3, 4
                mvarPumpControlPressure = DischargePressureSolver
            Case Else

        End Select
    End Sub
	
	''' <summary>
	''' Builds the pump's type data as one string of comma-prefixed fields in a fixed order. Each
	''' field's meaning is its position, so adding, removing or moving a field shifts every later
	''' one. With CustomJctDataOnly, the optimization, cost, motor/VFD efficiency, pump count,
	''' impeller data, transient event and integral check valve fields are left out. On any
	''' exception the error is logged and the function returns Nothing.
	''' </summary>
	Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String

		Dim c As Integer
		Dim i As Integer
        Dim j As Integer
		Dim tmpString As String
		
		Try
			
			tmpString = ""
			
			' Numbers go through ToSTR and then CDecimalWrite, unit strings are trimmed, and
			' free-text names go through RemoveFluidComma.
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(PumpType))
			' The second field is always a constant 0, whatever the pump's state.
			tmpString = tmpString & ",0"
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(DesignFlowHead))
            tmpString = tmpString & "," & Trim(DesignFlowHeadUnits)
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(Stagnation))
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(PressureType))
			tmpString = tmpString & "," & Trim(PressureUnits)
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(FlowType))
			tmpString = tmpString & "," & Trim(FlowUnits)
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(PowerType))
			tmpString = tmpString & "," & Trim(PowerUnits)
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(CurrentConfig))
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarNumConfigs))
			' Each configuration appends its own fields through BuildData(9999); configurations
			' are 1-based, so a count of 0 writes none.
			For c = 1 To mvarNumConfigs
				tmpString = tmpString & mvarPumpConfig(c).BuildData(9999)
			Next 
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(Speed))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(PumpState))
			
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(CurrentSealDrag))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(NumSealDrags))
			
			' Each seal drag writes three fields (name, value, units), and the count written just
			' before them sizes the group.
			For c = 1 To NumSealDrags
                tmpString = tmpString & "," & RemoveFluidComma(mvarSealDragName(c), "", True)
                tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarSealDrag(c)))
                tmpString = tmpString & "," & Trim(mvarSealDragUnits(c))
            Next c
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(ShaftSize))
			tmpString = tmpString & "," & Trim(ShaftSizeUnits)
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(MaxImpellerDia))
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(MinImpellerDia))
			tmpString = tmpString & "," & Trim(MaxMinImpellerDiaUnits)
			
			' An empty field is written here.
			tmpString = tmpString & ","
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(ControlType))
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(ControlValue))
			tmpString = tmpString & "," & Trim(ControlUnits)
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarControlIfExceeded))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(RemoteJct))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(RemoteJctInOut))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(ViscosityCorrection))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(MaxEfficiencyType))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(MaxEfficiencyFlow))
            tmpString = tmpString & "," & Trim(MaxEfficiencyFlowUnits)
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(ThermalEffType))
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(ThermalPercentage))
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(RefDensityType))
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(RefDensityUserValue))
			tmpString = tmpString & "," & Trim(RefDensityUserUnits)
			
			If CustomJctDataOnly = False Then
				'-> Write out optimization data:
                tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
				tmpString = tmpString & "," & RemoveFluidComma(PumpListName, "", True)
				tmpString = tmpString & "," & CDecimalWrite(ToSTR(LinkData))
				tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarNumConstraints))
				' Constraint names follow their count, one field each.
				For c = 1 To mvarNumConstraints
					tmpString = tmpString & "," & RemoveFluidComma(mvarConstraintName(c), "", True)
				Next 
			End If
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarNPSHRefElevation))
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(NominalEfficiency))
			tmpString = tmpString & "," & Trim(NominalEfficiencyUnits)
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(NominalNPSH))
			tmpString = tmpString & "," & Trim(NominalNPSHUnits)
			
			If CustomJctDataOnly = False Then
				'-> Write out cost:
				tmpString = tmpString & "," & RemoveFluidComma(JctCostDBDesc, "", True)
			End If
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(ControlPressureStagnation))
			
			If CustomJctDataOnly = False Then

				' The data sets write their own serialized form, each after a single comma.
				tmpString = tmpString & "," & mvarMotorEfficiency.BuildDataSetData(True)
				tmpString = tmpString & "," & mvarVFDEfficiency.BuildDataSetData(True)
			End If
			
			If CustomJctDataOnly = False Then
				
				tmpString = tmpString & "," & CDecimalWrite(ToSTR(NumPumps))
                tmpString = tmpString & "," & CDecimalWrite(ToSTR(ImpellerData))
			End If
			
			If CustomJctDataOnly = False Then
                tmpString = tmpString & "," & CDecimalWrite(ToSTR(PctDependentValues))
                tmpString = tmpString & "," & CDecimalWrite(ToSTR(TransientSpecialCondition))
                tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(0)))
                tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(1)))
                tmpString = tmpString & "," & CDecimalWrite(ToSTR(AbsoluteTime))
				
				' Eight fields per event slot, slot 0 first and then slot 1.
				For i = 0 To 1
                    tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarEventParameter(i)))
                    tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarEventOperator(i)))
                    tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarEventValue(i)))
                    tmpString = tmpString & "," & Trim(mvarEventValueUnits(i))
                    tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarEventFirstLocation(i)))
                    tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarEventFirstObject(i)))
                    tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarEventSecondLocation(i)))
                    tmpString = tmpString & "," & CDecimalWrite(ToSTR(mvarEventSecondObject(i)))
                Next
				
				tmpString = tmpString & "," & mvarTransientData(0).BuildDataSetData(True)
                tmpString = tmpString & "," & mvarTransientData(1).BuildDataSetData(True)
			End If
			
			If CustomJctDataOnly = False Then
				' Booleans use CBooleanWrite rather than CDecimalWrite.
				tmpString = tmpString & "," & CBooleanWrite(IntegralCheckValve)
			End If
			
			tmpString = tmpString & "," & Trim(ThermalPercentageUnits)
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(RatedPumpSpeedRPM))
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(SlurryFlowType))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SlurryDerateMethod))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SlurryDerateImpellerLink))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SlurryDerateImpellerSize))
            tmpString = tmpString & "," & Trim(SlurryDerateImpellerSizeUnits)
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SlurryDeratePercentFines))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SlurryEffDeratingType))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SlurryEffDeratingValue))

			tmpString = tmpString & "," & CDecimalWrite(ToSTR(SubmergedPump))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SubmergedPumpPressureType))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SubmergedPumpPressure))
            tmpString = tmpString & "," & Trim(SubmergedPumpPressureUnits)

			'Transient data
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(Periodic))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(ChoppedSine))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(Frequency))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(Amplitude))
            tmpString = tmpString & "," & Trim(AmplitudeUnits)
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(TransientModel))
			
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(Inertia))
            tmpString = tmpString & "," & Trim(InertiaUnits)
			
			'Synchronous speed (for relative speed pumps)
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(SynchronousSpeed))
			
            'Write 4-quadrant pump data
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(FourQuadSource))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(NumAngleIncr))

            tmpString = tmpString & "," & CDecimalWrite(ToSTR(FourQuadDataAngleType))

			' When FourQuadSource is positive, the stored four-quadrant points are cleared first,
			' so only an empty two-column set is written. With FourQuadSource 0, the entered
			' points are written.
			If FourQuadSource > 0 Then
				FourQuadData.ClearAllXYData()
				FourQuadData.ResetNumYGroups(2)
			End If
			
			tmpString = tmpString & "," & FourQuadData.BuildDataSetData(True)
			
			' FourQuadSource ends with the value it had before; j holds that value across the
			' assignment of -1.
			If FourQuadSource > 0 Then
                j = FourQuadSource
				FourQuadSource = -1
                FourQuadSource = j
			End If
			
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(CloseVelocity))
			tmpString = tmpString & "," & Trim(CloseVelocityUnits)
			tmpString = tmpString & "," & CBooleanWrite(BackwardsRotationAllowed)
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(DeltaPressureType))
			tmpString = tmpString & "," & CDecimalWrite(ToSTR(DeltaPressure))
			tmpString = tmpString & "," & Trim(DeltaPressureUnits)

            ' Custom Efficiency Curves
            ' write out the user-defined eff curves
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(UserPumpCH))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(UserPumpCQ))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(UserPumpCE))

            tmpString = tmpString & "," & CDecimalWrite(ToSTR(InertiaEstimate_RatedSpeed))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(InertiaEstimate_RatedHead))
            tmpString = tmpString & "," & Trim(InertiaEstimate_RatedHeadUnits)
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(InertiaEstimate_RatedFlow))
            tmpString = tmpString & "," & Trim(InertiaEstimate_RatedFlowUnits)
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(InertiaEstimate_RatedEff))
            tmpString = tmpString & "," & Trim(InertiaEstimate_RatedEffUnits)
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(InertiaEstimate_FluidDensity))
            tmpString = tmpString & "," & Trim(InertiaEstimate_FluidDensityUnits)
            tmpString = tmpString & "," & CBooleanWrite(InertiaEstimate_UseSystemProperties)

            tmpString = tmpString & "," & CDecimalWrite(ToSTR(FourQuadRatedConditions))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(SubmergedPumpTemperature))
            tmpString = tmpString & "," & Trim(SubmergedPumpTemperatureUnits)
            'Allowable Operating Range
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(PORSourceType))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(PORUpper))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(PORLower))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(AORLowFlowFullSpeed))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(AORLowFlowMinSpeed))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(AORHighFlowFullSpeed))
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(AORHighFlowMinSpeed))
            tmpString = tmpString & "," & Trim(AORFlowUnits)
            tmpString = tmpString & "," & CDecimalWrite(ToSTR(MinPumpSpeed))
            tmpString = tmpString & "," & RemoveFluidComma(PipingGroup, "", True)

            ' Reached only when every append succeeds; on an exception the partial string is
            ' discarded.
            BuildJctTypeData = tmpString
			
		Catch excep As Exception
			
			WriteLog(excep)
			
		End Try
		
	End Function
	
End Class
