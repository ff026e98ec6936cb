' Holds the pump and compressor data of one junction: design flow value and units, impeller
' setting, control mode, pump count, seal drag, events, transient and four-quadrant data,
' optimization constraints, and many solver and output fields. Most members are plain public
' fields. The properties add derived state when they are assigned, such as the compressor design
' flows in solver units, the impeller variation type, the angle increment, the efficiency as a
' decimal and the NPSH elevation in feet. Several getters read the parent junction through
' JctObj(ParentJctIndex), so ParentJctIndex must address an existing junction before the control
' and fixed-flow flags are read. Setting PumpType can overwrite ImpellerData, so the impeller
' value has to be assigned after the type.
Option Strict Off
Option Explicit On

Partial Friend Class CJctPump
	
	' In this case I've allowed the property to be either a floating point representation
	' of the ratio, or an integer, because the corresponding solver property may
	' change between analysis sessions.
	
	Private mvarPumpType As Integer
	''' <summary>
	''' Design value held in DesignFlowHeadUnits. The setters for the value and for the units both
	''' recompute the compressor design flow fields, so the pair can be assigned in either order.
	''' </summary>
	Private mvarDesignFlowHead As Single
	Private mvarDesignFlowHeadUnits As String
	
	Public SlurryFlowType As Integer
	Public Stagnation As Integer
	Public PressureType As Integer
	Public PressureUnits As String
	Public FlowType As Integer
	Public FlowUnits As String
	Public PowerType As Integer
	Public PowerUnits As String
	Public SubmergedPump As Integer
	Public SubmergedPumpPressureType As Integer
	Public SubmergedPumpPressure As Single
	Public SubmergedPumpPressureUnits As String
	Public SubmergedPumpTemperature As Single
	Public SubmergedPumpTemperatureUnits As String
	' Configuration data
	Public CurrentConfig As Integer
	' Set with PumpType when a pump is brought in from an EPANET model.
	Public PumpCategory As Integer
	''' <summary>
	''' Upper bound checked by both PumpConfig accessors; configurations are addressed 1-based.
	''' </summary>
	Private mvarNumConfigs As Integer
	Private mvarPumpConfig() As CPumpConfiguration
	' Transient Data begins here
	Public Speed As Single
	' 0  = Stopped; forward running
	' >0 = Coasting down or accelerating; forward running
	' <0 = Coasting down or accelerating; reverse running
	Public PumpState As Integer
	''' <summary>
	''' Holds the impeller setting as a range-coded number. 1000 and above means variation type 0
	''' (ratio 1, no size), positive values below 1000 are a diameter ratio, and negative values are
	''' a size read as the absolute value.
	''' </summary>
	Private mvarImpellerData As Single 'UPGRADE_NOTE: Changed from Integer to Single after end of Upgrade
	Public IntegralCheckValve As Boolean
	Private mvarTransientData() As CRawDataSet
	Public PctDependentValues As Integer ' Percentages under dependent value selection are K, 1/Zeta^(1/2), CV, and AV
	Private mvarTransientSpecialCondition As Integer
	Private mvarRepeatTransient() As Integer
	Public AbsoluteTime As Integer
	Public Periodic As Integer
	Public ChoppedSine As Integer
	
	Public Frequency As Single
	Public Amplitude As Single
	Public AmplitudeUnits As String
	
	''' <summary>
	''' These are parallel arrays with one entry per event at the same index. Their accessors index
	''' them with no range check, so every array must already be dimensioned to cover the index
	''' used.
	''' </summary>
	Private mvarEventParameter() As Integer
	Private mvarEventOperator() As Integer
	Private mvarEventValue() As Single
	Private mvarEventValueUnits() As String
	Private mvarEventFirstLocation() As Integer
	Private mvarEventFirstObject() As Integer
	Private mvarEventSecondLocation() As Integer
	Private mvarEventSecondObject() As Integer
	'These variable define the seal drag type being done by the pump
	Public CurrentSealDrag As Integer
	''' <summary>
	''' Upper bound for the three seal drag accessors. An index outside 1 to NumSealDrags returns
	''' Nothing from each of them.
	''' </summary>
	Public NumSealDrags As Integer
	' This variable keeps track of the names of the various seal drag parameters available
	' for a given pump type.
	Private mvarSealDragName() As String
	' Next variable keeps track of the actual values.
	Private mvarSealDrag() As Single
	Private mvarSealDragUnits() As String
	'Optional Parameters
	Public ShaftSize As Single
	Public ShaftSizeUnits As String
	Public MaxImpellerDia As Single
	Public MinImpellerDia As Single
	Public MaxMinImpellerDiaUnits As String
	''' <summary>
	''' Written through ControlType, whose setter also calls UpdateControlSettings. Assigning this
	''' field directly inside the class skips that call.
	''' </summary>
	Private mvarControlType As Integer
	Public ControlValue As Single
	Public ControlUnits As String
	''' <summary>
	''' Written through ControlIfExceeded, which calls UpdateControlSettings after storing, in the
	''' same way as ControlType.
	''' </summary>
	Private mvarControlIfExceeded As Integer
	Public ControlPressureStagnation As Integer
	Public RemoteJct As Integer
	Public RemoteJctInOut As Integer
	Public ViscosityCorrection As Integer
	'Efficiency
	Public MaxEfficiencyType As Integer
	Public MaxEfficiencyFlow As Single
	Public MaxEfficiencyFlowUnits As String
	Public ThermalEffType As Integer
	Public ThermalPercentage As Single
	Public ThermalPercentageUnits As String
	'Slurry Settings
	Public SlurryDerateMethod As Integer
	Public SlurryDeratePercentFines As Single
	Public SlurryDerateImpellerSize As Single
	Public SlurryDerateImpellerSizeUnits As String
	Public SlurryDerateImpellerLink As Integer
	Public SlurryEffDeratingType As Integer
    Public SlurryEffDeratingValue As Single
    Public RefDensityType As refdensityEnum
	Public RefDensityUserValue As Single
	Public RefDensityUserUnits As String
	'Optimization
	Private mvarOptimizeFlag As Integer
	Private mvarPumpListName As String
	Public LinkData As Integer
	''' <summary>
	''' Count of live entries in mvarConstraintName, which is used from index 1. RemoveConstraint
	''' shrinks the array to this count.
	''' </summary>
	Private mvarNumConstraints As Integer
	Private mvarConstraintName() As String
	''' <summary>
	''' Elevation in the parent junction's ElevationUnits. Its setter keeps NPSHRefElevationFt as
	''' the equivalent in feet.
	''' </summary>
	Private mvarNPSHRefElevation As Single
	''' <summary>
	''' Refreshed only by the NPSHRefElevation setter, and only when a parent exists and its units
	''' are recognised. Otherwise it keeps its previous value.
	''' </summary>
	Public NPSHRefElevationFt As Single
	Private mvarNominalEfficiency As Single
	Private mvarNominalEfficiencyUnits As String
	''' <summary>
	''' Efficiency as a fraction. Either efficiency setter derives it from NominalEfficiency and its
	''' units, or it can be set directly through NominalEfficiencyDecimal.
	''' </summary>
	Private mvarNominalEfficiencyDecimal As Single
	Public NominalNPSH As Single
	Public NominalNPSHUnits As String
	Public NominalNPSHFeet As Single
	Public JctCostDBDesc As String
    Private mvarMotorEfficiency As CRawDataSet
	Private mvarVFDEfficiency As CRawDataSet
	' Transient Data begins here
	Private mvarNumPumps As Integer
	Public CloseVelocity As Single
	Public CloseVelocityUnits As String
	Public DeltaPressureType As Integer
	Public DeltaPressure As Single
	Public DeltaPressureUnits As String
	Public BackwardsRotationAllowed As Boolean
	
	Public Inertia As Single
	Public InertiaUnits As String
	
	Public SynchronousSpeed As Single
	Public TransientModel As Integer
	Private mvarFourQuadSource As Integer
	''' <summary>
	''' Number of equal angle steps around 360 degrees for the four-quadrant data. Its setter
	''' derives AngleIncr from it.
	''' </summary>
	Private mvarNumAngleIncr As Integer
	Public AngleIncr As Single
	Public FourQuadData As CRawDataSet
	Public FourQuadDataAngleType As Integer
	Public FourQuadRatedConditions As Integer
	
	Private mvarNumMDParameters As Integer
	''' <summary>
	''' Column list copied from AllJctTypeObj.JPump by TransferMDSettings. Slots 1 to
	''' mvarNumMDParameters are used and slot 0 is left unused.
	''' </summary>
	Private mvarMDParameters() As Integer
	Private mvarMDStore As CDynArray
	''' <summary>
	''' Derived only in the ImpellerData setter. 0 means ratio 1 and no size, 1 means ImpellerData
	''' is a diameter ratio, and 2 means its absolute value is a size.
	''' </summary>
	Private mvarImpellerVariationType As Integer
	
	Public IntegralCheckValveClosed As Boolean
	Public LastSpeed As Single
	Public SlurryFlowMultiplier As Single
	Public SlurryDerateImpellerSizeSolver As Single
	''' <summary>
	''' Set from PumpType. The public getter, like those for the other control flags below, returns
	''' False while the parent junction's special condition is 2.
	''' </summary>
	Private mvarIsFixedFlowPump As Boolean
	Private mvarIsControlFlowPump As Boolean
	Private mvarIsControlDischargePressurePump As Boolean
	Private mvarIsControlSuctionPressurePump As Boolean
	Private mvarPumpControlPressure As Single
	Private mvarPumpControlFlow As Single
	Private mvarIsPumpControlling As Boolean
	Public RatedPumpSpeedRPM As Single
	''' <summary>
	''' Kept as Double. The public getters narrow these values to Single and report 0 when they are
	''' zero or negative.
	''' </summary>
	Private mvarBEP_Flow As Double
	Private mvarMaxEfficiency As Double
	Private mvarBEP_DH As Double
	''' <summary>
	''' Derived from DesignFlowHead. The volumetric flow is converted with Convert_To_CFS when the
	''' units are in family 4, and the mass flow with Convert_To_lbm_s when they are in family 5;
	''' both are zero otherwise.
	''' </summary>
	Private mvarCompressorControlFlowVol As Single
	Private mvarCompressorDesignFlow As Single
	Private mvarCompressorDesignFlowVol As Single
	''' <summary>
	''' Reset to the volumetric design flow on every change of the design value or its units, so any
	''' solver-side adjustment is discarded at that point.
	''' </summary>
	Private mvarCompressorDesignFlowVolSolver As Single
	Public UserPumpCQ As Single
	Public UserPumpCH As Single
	Public UserPumpCE As Single
	Public PumpCQ As Single
	Public PumpCH As Single
	Public PumpCE As Single
	Public PumpCH_Flow As Single
	Public PORSourceType As Integer
	Public PORUpper As Single
	Public PORLower As Single
	Public AORLowFlowFullSpeed As Single
	Public AORLowFlowMinSpeed As Single
	Public AORHighFlowFullSpeed As Single
	Public AORHighFlowMinSpeed As Single
	Public AORFlowUnits As String
	Public MinPumpSpeed As Single
	Public PipingGroup As String
	Public CompressorBaseDensity As Single
	Public EfficiencyDecimal As Single
	Public PowerBtups As Single
	Public IdealStagEnthalpyRise As Double
	Public IdealPower As Double
	Public ControlPressureSolver As Double
	Private LoadFlag As Boolean
	Public JctHasPipeValues As Boolean
	Public JctHasRestrictedArea As Boolean
	Public JctHasConstraints As Boolean
	Public JctHasEvents As Boolean
	Public JctHasCostData As Boolean
	Public JctSupportsSpecialCondition As Boolean
	Public JctSupportsTransientData As Boolean
	Public JctSupportsTransientDataInOutfile As Boolean
	Public JctSupportsReferencePressure As Boolean
	Public JctDirectionalType As Boolean
	Public NumTransientDataTypes As Integer
	Public NumTransientOutput As Integer
	Public JctTypeName As String
	Public JctTypeVerNum As Integer
	Public ParentJctIndex As Integer
	Public NumJctTypePipes As Integer
	Private mvarMaxNumPipes As Integer
	Public NumJctTypePopUpLines As Integer
	Private mvarStoredSpeed As Single
	Private mvarStoredControlValue As Single
	Private mvarStoredDesignFlowHead As Single
	Private mvarStoredImpellerData As Single
	Public TransientExists As Boolean
	Public SteadySpeed As Single
	Public SteadyFlowOnePump As Double
	Public SteadyFlowCombinedPump As Double
	Public SteadyPressureUpstream As Double
	Public SteadyPressureDownstream As Double
	Public SteadyPressureRise As Double
	Public SubmergedPressureSolver As Double
	Public SubmergedTemperatureSolver As Double
	Public CloseFlowrateSolver As Single
	Public DeltaPressureSolver As Single
	Public FourQuadOutsideRangeFlag As Boolean
	Public FourQuadOutsideRangeTime As Single
	Public FourOneQuadBackflowFlag As Boolean
	Public rho As Single
	Public SpeedSolver As Single
	Public ImpellerSolver As Single
	Public LastDP As Single
	Public LastPower As Single
	Public StartIndex As Integer
	Public PumpFlowSolver As Double
	Public DischargePressureSolver As Double
	Public SuctionPressureSolver As Double
	Public PressureRiseSolver As Double
	Public HeadRiseSolver As Double
	Public VolFlowSolver As Double
	Public PumpIsControllingTransient As Boolean
	Public OutputVolFlowAcc As Single
	Public OutputMassFlowAcc As Single
	Public OutputOverallPowerAcc As Single
	Public OutputIdealPowerAcc As Single
	Public OutputShaftPowerAcc As Single
	Public OutputMotorPowerAcc As Single
	Public ControlValueSolver As Single
	Public ImpellerRatioSolver As Single
	Public ImpellerSizeSolver As Single
	Private mvarEventFirstObjectIndex() As Integer
	Private mvarEventSecondObjectIndex() As Integer
	Private mvarNumPropDefs As Integer
	Private mvarPropDefString() As String
	Private mvarPropDefStatus() As Integer
	Private mvarDataOrigin() As String
	Private mvarDataOriginDisplay() As String
	Public InertiaEstimate_RatedSpeed As Single
	Public InertiaEstimate_RatedHead As Single
	Public InertiaEstimate_RatedHeadUnits As String
	Public InertiaEstimate_RatedFlow As Single
	Public InertiaEstimate_RatedFlowUnits As String
	Public InertiaEstimate_RatedEff As Single
	Public InertiaEstimate_RatedEffUnits As String
	Public InertiaEstimate_FluidDensity As Single
	Public InertiaEstimate_FluidDensityUnits As String
	Public InertiaEstimate_UseSystemProperties As Boolean
	
	''' <summary>
	''' Searches entries 1 to mvarNumConstraints in order. On the first equal name it writes that
	''' index to ConstraintIndex and returns True; otherwise it returns False and leaves
	''' ConstraintIndex untouched. With zero constraints the loop does not run.
	''' </summary>
	Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
		If EXE_Mode Then On Error Resume Next
		Dim I As Integer
		Dim found As Boolean
		
		found = False
		
		For I = 1 To mvarNumConstraints
			
			If mvarConstraintName(I) = ConstraintName Then
				found = True
				ConstraintIndex = I
				FindConstraint = found
				Exit Function
			End If
			
		Next 
		
		FindConstraint = found
	End Function
	
    Public Property FourQuadSource As Integer
        Get
            FourQuadSource = mvarFourQuadSource
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
	''' <summary>
	''' Setting the elevation also converts it with the parent's ElevationUnits. For example, 3 in a
	''' unit whose Convert_To_Feet factor is 3.281 gives NPSHRefElevationFt of 9.843.
	''' </summary>
	Public Property NPSHRefElevation As Single
		Get
			NPSHRefElevation = mvarNPSHRefElevation
		End Get
		Set(ByVal Value As Single)
			mvarNPSHRefElevation = Value
			' With no parent attached (index 0) or with unrecognised units, the value in feet is
			' left as it was. ParentJctIndex and the junction's units should therefore be in place
			' before the elevation is set.
			If ParentJctIndex > 0 Then
				If UnitsExist(JctObj(ParentJctIndex).ElevationUnits) Then
					NPSHRefElevationFt = mvarNPSHRefElevation * Convert_To_Feet(JctObj(ParentJctIndex).ElevationUnits)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' For example, 72 increments give an AngleIncr of 5. A count of zero or below gives 0 rather
	''' than a division by zero or a negative step.
	''' </summary>
	Public Property NumAngleIncr As Integer
		Get
			NumAngleIncr = mvarNumAngleIncr
		End Get
		Set(ByVal Value As Integer)
			mvarNumAngleIncr = Value
			If mvarNumAngleIncr > 0 Then
				AngleIncr = 360 / mvarNumAngleIncr
			Else
				AngleIncr = 0
			End If
		End Set
	End Property
	
	''' <summary>
	''' While special condition 2 is in force the stored flag is masked, not cleared, so it shows
	''' again once the condition changes. The getter dereferences JctObj(ParentJctIndex) without
	''' checking the index.
	''' </summary>
	Public Property IsPumpControlling As Boolean
		Get
            If JctObj(ParentJctIndex).SpecialCondition = 2 Then
                'if all active is turned on, the pump should not be controlling
                IsPumpControlling = False
            Else
                IsPumpControlling = mvarIsPumpControlling
            End If
		End Get
		Set(ByVal Value As Boolean)
			mvarIsPumpControlling = Value
		End Set
	End Property
	''' <summary>
	''' Every assignment, even of an unchanged value, stores the type first and then calls
	''' UpdateControlSettings.
	''' </summary>
	Public Property ControlType As Integer
		Get
			ControlType = mvarControlType
		End Get
		Set(ByVal Value As Integer)
			mvarControlType = Value
			UpdateControlSettings()
		End Set
	End Property
	''' <summary>
	''' A NumPumps of 3 gives 3. A count of 1 or 0, and negative (series) counts, give 1.
	''' </summary>
	Public ReadOnly Property NumberParallelPumps As Integer
		Get
			If NumPumps > 1 Then NumberParallelPumps = NumPumps Else NumberParallelPumps = 1
		End Get
	End Property
	Public Property MotorEfficiency As CRawDataSet
		Get
			MotorEfficiency = mvarMotorEfficiency
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarMotorEfficiency = Value
		End Set
	End Property
	' This is redundant but necessary. If during the course of the project
	' development the meaning of these design flow condition variables change
	' intuitively I will rename these and drop their predecessors from the
	' code.
	Public Property PolytropicConstant As Single
		Get
			PolytropicConstant = ThermalPercentage
		End Get
		Set(ByVal Value As Single)
			ThermalPercentage = Value
		End Set
	End Property
	Public Property VFDEfficiency As CRawDataSet
		Get
			VFDEfficiency = mvarVFDEfficiency
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarVFDEfficiency = Value
		End Set
	End Property
	''' <summary>
	''' Narrows the stored Double to Single and returns 0 for an unset or negative flow, so callers
	''' can test for a value above 0 to see whether one is available.
	''' </summary>
	Public ReadOnly Property BEP_Flow As Single
		Get
			If mvarBEP_Flow > 0 Then
				BEP_Flow = mvarBEP_Flow
			Else
				BEP_Flow = 0
			End If
		End Get
	End Property
	''' <summary>
	''' Same rule as BEP_Flow: only a positive stored value is passed through.
	''' </summary>
	Public ReadOnly Property BEP_DH As Single
		Get
			If mvarBEP_DH > 0 Then
				BEP_DH = mvarBEP_DH
			Else
				BEP_DH = 0
			End If
		End Get
	End Property
	Public ReadOnly Property MaxEfficiency As Single
		Get
			If mvarMaxEfficiency > 0 Then
				MaxEfficiency = mvarMaxEfficiency
			Else
				MaxEfficiency = 0
			End If
		End Get
	End Property
	
	''' <summary>
	''' This is the default indexed property, so pump("name") returns the constraint's 1-based
	''' position. 0 means the name was not found, and there is no separate flag as FindConstraint
	''' gives.
	''' </summary>
	Default Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
		Get
			
			If EXE_Mode Then On Error Resume Next
			
			Dim I As Integer
			GetConstraintIndexForJunction = 0
			
			For I = 1 To mvarNumConstraints
				
				If mvarConstraintName(I) = ConstraintName Then
					GetConstraintIndexForJunction = I
					Exit For
				End If
				
			Next 
		End Get
	End Property
	Public ReadOnly Property NumMDParams As Integer
		Get
			NumMDParams = mvarNumMDParameters
		End Get
	End Property
	''' <summary>
	''' An out-of-range index returns the Integer default of 0, which a caller cannot tell apart
	''' from a stored 0.
	''' </summary>
	Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
		Get
			If EXE_Mode Then On Error Resume Next
			If Index > 0 And Index <= mvarNumMDParameters Then
				MDParam = mvarMDParameters(Index)
			End If
		End Get
	End Property
	''' <summary>
	''' Takes the column list from the shared object of this type in AllJctTypeObj.
	''' </summary>
	Public Sub TransferMDSettings()
		Dim iCount As Integer

		With AllJctTypeObj.JPump
			mvarNumMDParameters = .NumMDParams
			' ReDim discards the old list and allocates one slot more than the count, so that
			' slots 1 to N line up with .MDParam(1) to .MDParam(N).
			ReDim mvarMDParameters(mvarNumMDParameters)
			For iCount = 1 To mvarNumMDParameters
				mvarMDParameters(iCount) = .MDParam(iCount)
			Next
		End With
	End Sub
	''' <summary>
	''' One change of Import Excel Change Data: the special condition (none, off with no flow, off with
	''' flow through, as the window offers them) or the fixed flow rate of a fixed flow compressor, in
	''' its own units.
	''' </summary>
	Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
		Dim NewValue As Single
		' Starts as no error. Each branch may overwrite it, and the same variable also receives
		' any error from ChangeSingleValue.
		ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone
		Select Case PrameterID
			Case COMPDATA.ChangeParamsEnum.prmPipeSpecialCond
				' A value from 0 to 2 passes with chngerrNone. Anything else, such as 3 or -1,
				' returns chngerrParamValueInvalid.
				If NewIntParam < 0 Or NewIntParam > 2 Then ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
			Case COMPDATA.ChangeParamsEnum.prmJctPumpFlow
				' Only pump types 1 and 2, which PumpType marks as fixed flow, accept a flow
				' change. Any other type returns chngerrParamConflict at once.
				If PumpType <> 1 And PumpType <> 2 Then Return COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
				' NewValue starts as the current design value and is what gets stored after
				' ChangeSingleValue returns. Any error it reports ends the function before
				' anything is stored.
				NewValue = DesignFlowHead
				ChangeSingleValue(ChangeCode, NewSingleParam, NewValue, ChangeJctSpecificParams)
				If ChangeJctSpecificParams <> COMPDATA.ChangeObjErrorEnum.chngerrNone Then Exit Function
				' Zero is accepted and negative values are rejected. Storing goes through the
				' DesignFlowHead setter, so the compressor flow fields are recomputed.
				If NewValue >= 0 Then DesignFlowHead = NewValue Else ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
			Case Else
				ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
		End Select
	End Function
	Public ReadOnly Property SealDragName(ByVal Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next
			If Index > 0 And Index <= NumSealDrags Then
				SealDragName = mvarSealDragName(Index)
			End If
		End Get
	End Property
	''' <summary>
	''' Returns the stored value as text through ToSTR. An index outside 1 to NumSealDrags returns
	''' Nothing.
	''' </summary>
	Public ReadOnly Property SealDrag(ByVal Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next
			If Index > 0 And Index <= NumSealDrags Then
				SealDrag = ToSTR(mvarSealDrag(Index))
			End If
		End Get
	End Property
	Public ReadOnly Property SealDragUnits(ByVal Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next
			If Index > 0 And Index <= NumSealDrags Then
				SealDragUnits = CStr(mvarSealDragUnits(Index))
			End If
		End Get
	End Property
	
	Public ReadOnly Property NumConfigs As Integer
		Get
			NumConfigs = mvarNumConfigs
		End Get
	End Property
	Public Property ImpellerData As Single 'UPGRADE_NOTE: Changed from Integer to Single after end of Upgrade
		Get
			ImpellerData = mvarImpellerData
		End Get
		Set(ByVal Value As Single) 'UPGRADE_NOTE: Changed from Integer to Single after end of Upgrade
			mvarImpellerData = Value
			' For example, 0.9 gives type 1 (ratio 0.9), -12 gives type 2 (size 12), and both 1000
			' and 1001 give type 0. Exactly 0 also ends in type 0.
			Select Case mvarImpellerData
				Case Is >= 1000
					mvarImpellerVariationType = 0
				Case Is > 0
					mvarImpellerVariationType = 1
				Case Is < 0
					mvarImpellerVariationType = 2
				Case Else
					'Note that disconnected impellers lie at mvar = 1000, but
					' we provide a catchall.
					mvarImpellerVariationType = 0
			End Select
		End Set
	End Property
	Public Property NumPumps As Integer
		Get
			NumPumps = mvarNumPumps
		End Get
		Set(ByVal Value As Integer)
			mvarNumPumps = Value
		End Set
	End Property
	Public Property OptimizeFlag As Integer
		Get
			OptimizeFlag = mvarOptimizeFlag
			If EXE_Mode Then On Error Resume Next
		End Get
		Set(ByVal Value As Integer)
			If EXE_Mode Then On Error Resume Next
			mvarOptimizeFlag = Value
		End Set
	End Property
	
	'UPGRADE_NOTE: Property Let was upgraded to Property Set. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property TransientSpecialCondition As Integer
		Get
			TransientSpecialCondition = mvarTransientSpecialCondition
		End Get
		Set(ByVal Value As Integer)
			mvarTransientSpecialCondition = Value
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
		End Set
	End Property
	
	''' <summary>
	''' The index is used directly on the array, so the slot must already exist before it is read or
	''' written.
	''' </summary>
	Public Property TransientData(ByVal Index As Integer) As CRawDataSet
		Get
			TransientData = mvarTransientData(Index)
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarTransientData(Index) = Value
		End Set
	End Property
	
	Public Property EventFirstLocation(ByVal Index As Integer) As Integer
		Get
			EventFirstLocation = mvarEventFirstLocation(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventFirstLocation(Index) = Value
		End Set
	End Property
	
	Public Property EventFirstObject(ByVal Index As Integer) As Integer
		Get
			EventFirstObject = mvarEventFirstObject(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventFirstObject(Index) = Value
		End Set
	End Property
	
	Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
		Get
			EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventFirstObjectIndex(Index) = Value
		End Set
	End Property
	
	Public Property EventOperator(ByVal Index As Integer) As Integer
		Get
			EventOperator = mvarEventOperator(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventOperator(Index) = Value
		End Set
	End Property
	
	Public Property EventParameter(ByVal Index As Integer) As Integer
		Get
			EventParameter = mvarEventParameter(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventParameter(Index) = Value
		End Set
	End Property
	
	Public Property EventSecondLocation(ByVal Index As Integer) As Integer
		Get
			EventSecondLocation = mvarEventSecondLocation(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventSecondLocation(Index) = Value
		End Set
	End Property
	
	Public Property EventSecondObject(ByVal Index As Integer) As Integer
		Get
			EventSecondObject = mvarEventSecondObject(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventSecondObject(Index) = Value
		End Set
	End Property
	
	Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
		Get
			EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventSecondObjectIndex(Index) = Value
		End Set
	End Property
	
	
	
	''' <summary>
	''' Masked to False under special condition 2, like IsPumpControlling. The stored flag has no
	''' setter among these properties.
	''' </summary>
	Public ReadOnly Property IsControlDischargePressurePump As Boolean
		Get
            If JctObj(ParentJctIndex).SpecialCondition = 2 Then
                IsControlDischargePressurePump = False
            Else
                IsControlDischargePressurePump = mvarIsControlDischargePressurePump
            End If
		End Get
	End Property
	Public ReadOnly Property IsControlSuctionPressurePump As Boolean
		Get
            If JctObj(ParentJctIndex).SpecialCondition = 2 Then
                IsControlSuctionPressurePump = False
            Else
                IsControlSuctionPressurePump = mvarIsControlSuctionPressurePump
            End If
		End Get
	End Property
	
	Public Property EventValue(ByVal Index As Integer) As Single
		Get
			EventValue = mvarEventValue(Index)
		End Get
		Set(ByVal Value As Single)
			mvarEventValue(Index) = Value
		End Set
	End Property
	
	Public Property EventValueUnits(ByVal Index As Integer) As String
		Get
			EventValueUnits = mvarEventValueUnits(Index)
		End Get
		Set(ByVal Value As String)
			mvarEventValueUnits(Index) = Value
		End Set
	End Property
	''' <summary>
	''' The backing array is Integer, so with Option Strict Off True is stored as -1 and any nonzero
	''' entry reads back as True.
	''' </summary>
	Public Property RepeatTransient(ByVal Index As Integer) As Boolean
		Get
			RepeatTransient = mvarRepeatTransient(Index)
		End Get
		Set(ByVal Value As Boolean)
			mvarRepeatTransient(Index) = Value
		End Set
	End Property
	
	''' <summary>
	''' Get returns Nothing for an index outside 1 to NumConfigs, and Set ignores such an index, so
	''' this property cannot add configurations.
	''' </summary>
	Public Property PumpConfig(ByVal Index As Integer) As CPumpConfiguration
		Get
			If EXE_Mode Then On Error Resume Next
			If Index > 0 And Index <= mvarNumConfigs Then
				PumpConfig = mvarPumpConfig(Index)
			End If
		End Get
		'UPGRADE_NOTE: Property Let was upgraded to Property Set. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		Set(ByVal Value As CPumpConfiguration)
			If EXE_Mode Then On Error Resume Next
			If Index > 0 And Index <= mvarNumConfigs Then
				mvarPumpConfig(Index) = Value
			End If
		End Set
	End Property
	
	''' <summary>
	''' An out-of-range index gives the empty string, not Nothing, unlike the seal drag accessors.
	''' </summary>
	Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next
			If Index <= 0 Or Index > mvarNumConstraints Then
				ConstraintName = ""
			Else
				ConstraintName = mvarConstraintName(Index)
			End If
		End Get
	End Property
	Public ReadOnly Property NumConstraints As Integer
		Get
			NumConstraints = mvarNumConstraints
		End Get
	End Property
	Public Property NominalEfficiencyDecimal As Single
		Get
			NominalEfficiencyDecimal = mvarNominalEfficiencyDecimal
		End Get
		Set(ByVal Value As Single)
			mvarNominalEfficiencyDecimal = Value
		End Set
	End Property
	Public Property DesignFlowHead As Single
		Get
			DesignFlowHead = mvarDesignFlowHead
		End Get
		Set(ByVal Value As Single)
			mvarDesignFlowHead = Value
			' Both compressor flows are zeroed first, so only the one matching the unit family can
			' be nonzero. For example, 100 in a family 5 unit leaves the volumetric flow at 0 and
			' sets the mass flow to 100 times the Convert_To_lbm_s factor.
			mvarCompressorDesignFlow = 0
			mvarCompressorDesignFlowVol = 0
			If UnitsExist(DesignFlowHeadUnits) Then
				If IsUnitsInFamily(4, DesignFlowHeadUnits) Then
					mvarCompressorDesignFlowVol = DesignFlowHead * Convert_To_CFS(mvarDesignFlowHeadUnits)
				ElseIf IsUnitsInFamily(5, DesignFlowHeadUnits) Then 
					mvarCompressorDesignFlow = DesignFlowHead * Convert_To_lbm_s(mvarDesignFlowHeadUnits)
				End If
			End If
			' The solver copy follows the volumetric flow, so it becomes 0 when the units are a
			' mass flow or are not recognised.
			mvarCompressorDesignFlowVolSolver = mvarCompressorDesignFlowVol
		End Set
	End Property
	Public Property DesignFlowHeadUnits As String
		Get
			DesignFlowHeadUnits = mvarDesignFlowHeadUnits
		End Get
		Set(ByVal Value As String)
			' Mirrors the DesignFlowHead setter, so the derived flows are correct whichever of the
			' value and the units is assigned last.
			mvarDesignFlowHeadUnits = Value
			mvarCompressorDesignFlow = 0
			mvarCompressorDesignFlowVol = 0
			If UnitsExist(DesignFlowHeadUnits) Then
				If IsUnitsInFamily(4, mvarDesignFlowHeadUnits) Then
					mvarCompressorDesignFlowVol = DesignFlowHead * Convert_To_CFS(mvarDesignFlowHeadUnits)
				ElseIf IsUnitsInFamily(5, mvarDesignFlowHeadUnits) Then 
					mvarCompressorDesignFlow = DesignFlowHead * Convert_To_lbm_s(mvarDesignFlowHeadUnits)
				End If
			End If
			mvarCompressorDesignFlowVolSolver = mvarCompressorDesignFlowVol
		End Set
	End Property
	Public Property PumpType As Integer
		Get
			PumpType = mvarPumpType
		End Get
		Set(ByVal Value As Integer)
			' Any type other than 0 forces ImpellerData to 1001, which gives variation type 0 and
			' ratio 1. A trim is therefore kept only for type 0, and only if it is set after the
			' type.
			mvarPumpType = Value
			' Types 1 and 2 count as fixed flow. A type outside 0 to 5 leaves mvarIsFixedFlowPump
			' as it was.
			Select Case mvarPumpType
				Case 0, 3, 4, 5
					mvarIsFixedFlowPump = False
				Case 1, 2
					mvarIsFixedFlowPump = True
			End Select
			' The following is an important point. We set up the impeller data as a
			' safety step to ensure that the impeller is not applied erroneously.
			If mvarPumpType <> 0 Then ImpellerData = 1001
		End Set
	End Property
	Public ReadOnly Property IsFixedFlowPump As Boolean
		Get
            If JctObj(ParentJctIndex).SpecialCondition = 2 Then
                IsFixedFlowPump = False
            Else
                IsFixedFlowPump = mvarIsFixedFlowPump
            End If
		End Get
	End Property
	Public ReadOnly Property IsControlFlowPump As Boolean
		Get
            If JctObj(ParentJctIndex).SpecialCondition = 2 Then
                IsControlFlowPump = False
            Else
                IsControlFlowPump = mvarIsControlFlowPump
            End If
		End Get
	End Property
	
	''' <summary>
	''' When ControlPressureStagnation is nonzero the caller's dynamic pressure is added; for
	''' example, a stored 50 plus a DynPressure of 2 gives 52. When it is 0 the argument is ignored.
	''' </summary>
	Public ReadOnly Property PumpControlPressure(Optional ByVal DynPressure As Single = 0) As Single
		Get
			If ControlPressureStagnation = 0 Then
				PumpControlPressure = mvarPumpControlPressure
			Else
				PumpControlPressure = mvarPumpControlPressure + DynPressure
			End If
		End Get
	End Property
	Public ReadOnly Property PumpControlFlow As Single
		Get
			PumpControlFlow = mvarPumpControlFlow
		End Get
	End Property
	Public Property ControlIfExceeded As Integer
		Get
			ControlIfExceeded = mvarControlIfExceeded
		End Get
		Set(ByVal Value As Integer)
			mvarControlIfExceeded = Value
			UpdateControlSettings()
		End Set
	End Property
	''' <summary>
	''' A NumPumps of -3 gives 3 pumps in series. -1, 0 and positive counts give 1, so the series
	''' and parallel counts can never both exceed 1.
	''' </summary>
	Public ReadOnly Property NumberSeriesPumps As Integer
		Get
			If NumPumps < -1 Then NumberSeriesPumps = Math.Abs(NumPumps) Else NumberSeriesPumps = 1
		End Get
	End Property
	Public Property NominalEfficiency As Single
		Get
			NominalEfficiency = mvarNominalEfficiency
		End Get
		Set(ByVal Value As Single)
			' The decimal is recomputed only when the units are recognised. For example, 80 with a
			' unit whose Convert_To_Decimal factor is 0.01 gives 0.8; with unknown units the old
			' decimal stays.
			mvarNominalEfficiency = Value
			If UnitsExist(mvarNominalEfficiencyUnits) Then
				mvarNominalEfficiencyDecimal = NominalEfficiency * Convert_To_Decimal(NominalEfficiencyUnits)
			End If
		End Set
	End Property
	Public Property NominalEfficiencyUnits As String
		Get
			NominalEfficiencyUnits = mvarNominalEfficiencyUnits
		End Get
		Set(ByVal Value As String)
			' Mirrors the NominalEfficiency setter, so the decimal is correct whichever of the
			' value and the units is assigned last.
			mvarNominalEfficiencyUnits = Value
			If UnitsExist(mvarNominalEfficiencyUnits) Then
				mvarNominalEfficiencyDecimal = NominalEfficiency * Convert_To_Decimal(NominalEfficiencyUnits)
			End If
		End Set
	End Property
	Public ReadOnly Property ImpellerRatio As Single
		Get
			' Type 1 passes ImpellerData through as the diameter ratio. Types 0 and 2 report a
			' ratio of 1.
			Select Case ImpellerVariationType
				Case 0, 2
					ImpellerRatio = 1
				Case 1
					ImpellerRatio = ImpellerData
			End Select
		End Get
	End Property
	Public ReadOnly Property ImpellerSize As Single
		Get
			' -1 means no absolute size. Type 2 holds sizes as negative values, so a stored -12
			' reads back as 12.
			Select Case ImpellerVariationType
				Case 0, 1
					ImpellerSize = -1
				Case 2
					ImpellerSize = Math.Abs(ImpellerData)
			End Select
		End Get
	End Property
	Public ReadOnly Property ImpellerVariationType As Integer
		Get
			ImpellerVariationType = mvarImpellerVariationType
		End Get
	End Property
	
	Public Property PumpListName As String
		Get
			PumpListName = mvarPumpListName
		End Get
		Set(ByVal Value As String)
			If mvarPumpListName <> Value Then
				mvarPumpListName = Value
			End If
		End Set
	End Property
	
	''' <summary>
	''' With a nonempty name the index is looked up, and the function returns False if the name is
	''' absent. With an empty name the given ConstraintIndex is used as it is. Later names shift
	''' down one slot, so removing entry 2 of A, B, C leaves A, C.
	''' </summary>
	Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
		If EXE_Mode Then On Error Resume Next
		Dim I As Integer
		
		If ConstraintName <> "" Then
			If Not FindConstraint(ConstraintName, ConstraintIndex) Then Exit Function
		End If
		
		If ConstraintIndex < mvarNumConstraints Then
			For I = ConstraintIndex To mvarNumConstraints - 1
				mvarConstraintName(I) = mvarConstraintName(I + 1)
			Next 
		End If
		
		' The last slot is cleared and the array is shrunk to the new count, which keeps the
		' array's upper bound equal to mvarNumConstraints.
		mvarConstraintName(mvarNumConstraints) = ""
		mvarNumConstraints = mvarNumConstraints - 1
		ReDim Preserve mvarConstraintName(mvarNumConstraints)
		RemoveConstraint = True
		
	End Function
	Public Function GetSpeedRatio() As Single
		' Speed is held as a fraction of the curve's speed (0.85 shows as 85%); unset (0 or
		' less) runs at the curve's speed.
		If Speed > 0 Then
			GetSpeedRatio = Speed
		Else
			GetSpeedRatio = 1
		End If
	End Function
	
	''' <summary>
	''' Delegates to GetImpellerRatio with the current configuration number, rather than reading the
	''' ImpellerRatio property above.
	''' </summary>
	Public Function GetImpellerDiameterRatio() As Single
		GetImpellerDiameterRatio = GetImpellerRatio(CurrentConfig)
	End Function
End Class
