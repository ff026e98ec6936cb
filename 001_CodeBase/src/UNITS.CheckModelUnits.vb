' Checks the stored unit text of every unit-bearing value in the flow model against the unit
' family that value belongs to. It walks the ambient pressure first, then each junction by type,
' then each pipe, then the pipe design alerts. The private enums give readable names to the
' model's type codes, so each Select Case can pick which unit fields apply to a given junction,
' pump, valve or pipe geometry. Every field goes to CheckAndSetUnits or to one of the flow,
' pressure or loss helpers, together with the UnitFlags slot for its family. Each field reported
' bad adds a new line to ErrLocation naming the item and its unit text. Option Compare Text makes
' string comparisons in this file ignore case, such as the pipe material test.
Option Compare Text

Partial Module UNITS

	' Unit family of each kind of model value, as the family number of UnitFamily.
	Private Enum SysUnit
		''' <summary>
		''' Each member is passed both as the family argument and as the index into UnitFlags, so a
		''' member's value also selects its flag slot.
		''' </summary>
		LengthUnits = LENGTH_UNITS
		AreaUnits = AREA_UNITS
		FlowRateUnits = VOLFLOWRATE_UNITS
		MassFlowRateUnits = MASSFLOWRATE_UNITS
		PressureUnits = PRESSURE_UNITS
		TemperatureUnits = TEMPERATURE_UNITS
		DensityUnits = DENSITY_UNITS
		PowerUnits = POWER_UNITS
		''' <summary>
		''' Absolute roughness is checked against the diameter family, not the general length family
		''' used for elevations and pipe lengths.
		''' </summary>
		AbsoluteRoughnessUnits = DIAMETER_UNITS
		PressureDifferenceUnits = PRESSURE_DIFF_UNITS
		AbsolutePressureUnits = PRESSURE_ABS_UNITS
		CoeffOfHeatTransferUnits = CONVECTCOEFF_UNITS
		SpecificHeatUnits = SPECIFICHEAT_UNITS
		ViscosityUnits = VISCOSITY_UNITS
		EnthalpyUnits = ENTHALPY_UNITS
		HeatTransferRateUnits = HEATRATE_UNITS
	End Enum

	' Junction type numbers (JctType). Surface is a type no junction of this program has.
	Private Enum eJct
		Branch = JunctionTypeEnum.BRANCH
		Tank = JunctionTypeEnum.TANK
		FlowKnown = JunctionTypeEnum.FLOW_KNOWN
		PresKnown = JunctionTypeEnum.PRESSURE_KNOWN
		AreaChange = JunctionTypeEnum.AREA_CHANGE
		Elbow = JunctionTypeEnum.ELBOW
		Tee = JunctionTypeEnum.TEE_AND_WYE
		Valve = JunctionTypeEnum.VALVE
		ControlValve = JunctionTypeEnum.CONTROL_VALVE
		CheckValve = JunctionTypeEnum.CHECK_VALVE
		DeadEnd = JunctionTypeEnum.DEAD_END
		Orifice = JunctionTypeEnum.ORIFICE
		Venturi = JunctionTypeEnum.VENTURI
		Screen = JunctionTypeEnum.SCREEN_LOSS
		HeatExch = JunctionTypeEnum.HEAT_EXCH
		Spray = JunctionTypeEnum.SPRAY
		Pump = JunctionTypeEnum.PUMP
		GenComp = JunctionTypeEnum.GENCOMP
		ReliefValve = JunctionTypeEnum.RELIEF_VALVE
		Surface = JunctionTypeEnum.MaxJctType + 1
	End Enum

	' Pump model (CJctPump.PumpType), as GlobalMod.PumpTypeEnum.
	Private Enum ePumpType
		LossCurve = PumpTypeEnum.PumpTypeCurve
		KnownFlowrate = PumpTypeEnum.PumpTypeVolFlow
		KnownMassFlowrate = PumpTypeEnum.PumpTypeMassFlow
		KnownHeadRise = PumpTypeEnum.PumpTypeFixedHeadRise
		KnownPressRise = PumpTypeEnum.PumpTypeFixedPressureRise
	End Enum

	' Pump control (CJctPump.ControlType).
	Private Enum eControlType
		''' <summary>
		''' CheckModelUnits checks no control units for NoneControl, checks HGPControl and
		''' SGPControl as pressures, and checks NFControl and VFRControl as flows.
		''' </summary>
		NoneControl = 0
		HGPControl = 1
		SGPControl = 2
		NFControl = 3
		VFRControl = 4
	End Enum

	' Control valve type (CJctControlValve.ValveType): 2 regulates volumetric flow.
	Private Enum eControlValveType
		''' <summary>
		''' Only VFR is named, so any other ValveType value is checked as a pressure-controlled
		''' valve.
		''' </summary>
		VFR = 2
	End Enum

	' Relief valve type (CJctReliefValve.ValveType).
	Private Enum eReliefValve
		''' <summary>
		''' Both types get a cracking pressure check, and only RuptureDisk also gets a back pressure
		''' check.
		''' </summary>
		SpringLoaded = 0
		RuptureDisk = 1
	End Enum

	' Heat exchanger model (CJctHeatExch.HexType), as GlobalMod.HexEnum: a constant heat rate in.
	Private Enum eHexType
		AlreadyHeated = HexEnum.HexHeatInConstant
	End Enum

	' Orifice flow area type (CJctOrifice.FlowAreaType).
	Private Enum eOrifice
		''' <summary>
		''' Any FlowAreaType other than VariableArea is taken as a diameter and checked against the
		''' length family.
		''' </summary>
		VariableArea = 1
	End Enum

	' Valve exit type (CJctValve.ExitType).
	Private Enum eValve
		''' <summary>
		''' Only a valve with this exit type has its back pressure and back temperature units
		''' checked.
		''' </summary>
		Atmospheric = 1
	End Enum

	' Loss model passed to CheckLossUnits for a pump given by a curve: no pressure units to check.
	Private Enum ePressureLossType
		NoFrictionLoss = 0
	End Enum

	' Initial flow type of a pipe (CPipe.InitialFlowType), as GlobalMod.FlowTypeEnum.
	Private Enum ePipeFlow
		''' <summary>
		''' A pipe whose InitialFlowType is neither of these skips the initial flow check entirely.
		''' </summary>
		FlowKnown = FlowTypeEnum.TYPE_VOLFLOW
		MassFlowKnown = FlowTypeEnum.TYPE_MASSFLOW
	End Enum

	' Pipe geometry (CPipe.Geometry), as GlobalMod.PipeGeomEnum.
	Private Enum ePipeGeometry
		''' <summary>
		''' A pipe geometry outside these four gets no dimension checks, only its length, roughness
		''' and fluid property units.
		''' </summary>
		simplePipe = PipeGeomEnum.pipeGeomCylindrical
		CoaxialPipe = PipeGeomEnum.pipeGeomAnnulus
		OpenChannel = PipeGeomEnum.pipeGeomNonCylinder
		HelicalCoil = PipeGeomEnum.pipeGeomHelical
	End Enum
	''' <summary>
	''' Runs a single pass in a fixed order and writes nothing but ErrLocation. UnitError is one
	''' variable shared by every CheckAndSetUnits call, and it is tested right after each call that
	''' sets it.
	''' </summary>
	Public Sub CheckModelUnits(ByRef ErrLocation As String)
		'-----------------------------------------------------------------------------------------
		' called by SynchronizeModel to ensure that all private storage of lengths and flow rates 
		'   are using the ModelUnit dimensions
		' Errlocation is set to nonblank if any units errors are found
		' NOTES:
		' ACCOUNTS FOR WHEN ONLY SOME RADIO BUTTON OPTIONS ARE AVAILABLE, BUT THESE OPTIONS MAY
		' CHANGE WHEN PARAMETERS SUCH AS "SIZE" CHANGE (E.G. APERTURE WHEN TEE SIZE CHANGES)
		'-----------------------------------------------------------------------------------------
		Dim UnitError, iPipe, iJct, iCondition As Integer
		' Holds one string per unit family, indexed by SysUnit value or by a design alert's
		' UnitType. It starts empty on each call, and the same slot is handed to every later check
		' of that family across all junctions, pipes and alerts.
		Dim UnitFlags(40) As String
		' Family number of the current design alert parameter, looked up from the pipe or slurry
		' output tables.
		Dim NumSys As Integer
		Dim JctNum, PipeNum, PipeUnits As String

		JctNum = ""
		PipeNum = ""
		PipeUnits = ""
		' In EXE_Mode a runtime error skips only the failing statement and the walk goes on, so a
		' check that failed to run adds nothing to ErrLocation. Outside EXE_Mode an error leaves
		' this method unhandled.
		If EXE_Mode Then On Error Resume Next
		' Cleared first, so a blank result means no entry was added in this call. Each entry
		' starts with vbCrLf, so a non-blank result always begins with a line break.
		ErrLocation = ""

		' SYSTEM PARAMETERS
		CheckAndSetUnits(SystemData.AmbientPressureUnits, SysUnit.AbsolutePressureUnits, UnitFlags(SysUnit.AbsolutePressureUnits), UnitError)
		If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Ambient Pressure " & SystemData.AmbientPressureUnits

		' JUNCTIONS
		For iJct = 1 To MaxJctIndex
			' Str puts a leading space before a non-negative number, so for junction 5 an
			' elevation error reads "Jct # 5 Elevation " followed by the unit text.
			JctNum = Str(JctObj(iJct).Number)
			' elevation
			CheckAndSetUnits(JctObj(iJct).ElevationUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
			If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Elevation " & JctObj(iJct).ElevationUnits
			' Type 0 means the initial value is a hydraulic grade line height, so it is checked as
			' a length. Any other type is checked as a pressure.
			If JctObj(iJct).InitialPressureType = 0 Then
				CheckAndSetUnits(JctObj(iJct).InitialPressureUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Initial HGL " & JctObj(iJct).InitialPressureUnits
			Else
				CheckAndSetUnits(JctObj(iJct).InitialPressureUnits, SysUnit.PressureUnits, UnitFlags(SysUnit.PressureUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Initial Pressure " & JctObj(iJct).InitialPressureUnits
			End If
			' Each junction type adds its own unit fields. Types with no case here get only the
			' elevation and initial pressure checks above.
			Select Case JctObj(iJct).JctType
				Case eJct.AreaChange
					With JctObj(iJct).JAreaChange
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JAreaChange.RestrictedAreaUnits
					End With
				Case eJct.Branch
					With JctObj(iJct).JBranch
						' The flow helper receives the label and ErrLocation itself, so no
						' UnitError test follows it.
						CheckFlowUnits(iJct, .BoundaryFlowType, .BoundaryFlowUnits, UnitFlags, "Source/Sink Flow", ErrLocation)
						' Flag 0 means the boundary field holds a temperature. Any other flag
						' means the same field holds an enthalpy, which is checked against the
						' enthalpy family.
						If .BoundaryTempEnthFlag = 0 Then
							CheckAndSetUnits(.BoundaryTemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Source/Sink Temperature " & JctObj(iJct).JBranch.BoundaryTemperatureUnits
						Else
							CheckAndSetUnits(.BoundaryTemperatureUnits, SysUnit.EnthalpyUnits, UnitFlags(SysUnit.EnthalpyUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Source/Sink Enthalpy " & JctObj(iJct).JBranch.BoundaryTemperatureUnits
						End If
				End With
				Case eJct.ControlValve
					With JctObj(iJct).JControlValve
						' lost pressure/flow type is set in JctSupport.SetLostLabelsAndUnits
						If .ValveType = eControlValveType.VFR Then
							CheckFlowUnits(iJct, .ControlType, .ControlUnits, UnitFlags, "Control Flow", ErrLocation)
						Else
							CheckPressureUnits(iJct, .ControlType, .ControlUnits, UnitFlags, "Control Pressure", ErrLocation)
						End If
						' The second Y column of the open percentage table is checked as an area
						' and reported as Open Area.
						CheckAndSetUnits(.OpenPctInfo.YUnits(2), SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Open Area " & JctObj(iJct).JControlValve.OpenPctInfo.YUnits(2)
					End With
				' Dead end and tee junctions have empty cases, so only their elevation and initial
				' pressure are checked.
				Case eJct.DeadEnd ' done as orifice
				Case eJct.Elbow
					With JctObj(iJct).JElbow
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JElbow.RestrictedAreaUnits
					End With
				Case eJct.FlowKnown
					With JctObj(iJct).JFlowKnown
						CheckFlowUnits(iJct, .FlowType, .FlowUnits, UnitFlags, "Assigned Flow", ErrLocation)
						CheckAndSetUnits(.TemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Assigned Temperature " & JctObj(iJct).JFlowKnown.TemperatureUnits
					End With
				Case eJct.GenComp
					With JctObj(iJct).JGenComp
						' The loss helper checks the loss pressure and flow units by loss type
						' first. The restricted area is then checked on its own as an area.
						CheckLossUnits(iJct, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFlags, ErrLocation)
					End With
					With JctObj(iJct).JGenComp
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JGenComp.RestrictedAreaUnits
					End With
				Case eJct.HeatExch
					With JctObj(iJct).JHeatExch
						CheckLossUnits(iJct, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFlags, ErrLocation)
						' For a constant heat-rate-in exchanger, neither the heat rate nor any
						' secondary side units are checked. Any other HexType checks the heat rate
						' plus five secondary fields.
						If JctObj(iJct).JHeatExch.HexType <> eHexType.AlreadyHeated Then
							CheckAndSetUnits(.HeatRateUnits, SysUnit.HeatTransferRateUnits, UnitFlags(SysUnit.HeatTransferRateUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Heat Rate " & JctObj(iJct).JHeatExch.HeatRateUnits
							' The flow type is passed as the constant 1 here, not read from a
							' stored field.
							CheckFlowUnits(iJct, 1, .SecondFlowRateUnits, UnitFlags, "Secondary Flow", ErrLocation)
							CheckAndSetUnits(.SecondSpecificHeatUnits, SysUnit.SpecificHeatUnits, UnitFlags(SysUnit.SpecificHeatUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Secondary Specific Heat " & JctObj(iJct).JHeatExch.SecondSpecificHeatUnits
							CheckAndSetUnits(.SecondInletTempUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Secondary Inlet Temperature " & JctObj(iJct).JHeatExch.SecondInletTempUnits
							CheckAndSetUnits(.SecondAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Secondary Flow Area " & JctObj(iJct).JHeatExch.SecondAreaUnits
							CheckAndSetUnits(.SecondConvCoefficientUnits, SysUnit.CoeffOfHeatTransferUnits, UnitFlags(SysUnit.CoeffOfHeatTransferUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Secondary Convection Coefficient " & JctObj(iJct).JHeatExch.SecondConvCoefficientUnits
						End If
					End With
				Case eJct.CheckValve
					With JctObj(iJct).JCheckValve
						CheckLossUnits(iJct, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFlags, ErrLocation)
					End With
					With JctObj(iJct).JCheckValve
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JCheckValve.RestrictedAreaUnits
					End With
				Case eJct.ReliefValve
					With JctObj(iJct).JReliefValve
						' The loss units are checked for every relief valve. The cracking and back
						' pressure checks below depend on ValveType, and the area check follows
						' for all valve types.
						CheckLossUnits(iJct, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFlags, ErrLocation)
						' control pressure(s)
						If .ValveType = eReliefValve.SpringLoaded Or .ValveType = eReliefValve.RuptureDisk Then
							CheckPressureUnits(iJct, JctObj(iJct).JReliefValve.CrackPressureType, JctObj(iJct).JReliefValve.CrackPressureUnits, UnitFlags, "Cracking Pressure", ErrLocation)
						End If
						If .ValveType = eReliefValve.RuptureDisk Then
							CheckPressureUnits(iJct, JctObj(iJct).JReliefValve.CrackPressureType, JctObj(iJct).JReliefValve.BackPressureUnits, UnitFlags, "Back Pressure", ErrLocation)
						End If
					End With
					With JctObj(iJct).JReliefValve
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JReliefValve.RestrictedAreaUnits
					End With
				Case eJct.Orifice
					With JctObj(iJct).JOrifice
						CheckLossUnits(iJct, .LossType, JctObj(iJct).JOrifice.PressureType, JctObj(iJct).JOrifice.PressureUnits, JctObj(iJct).JOrifice.FlowType, JctObj(iJct).JOrifice.FlowUnits, UnitFlags, ErrLocation)
						' back pressure controls pipe end pressure if it exists,; if not, orifice frictionloss+pipe friction loss at nominal flow controls
						If JctObj(iJct).JOrifice.ExitType = -1 Then
							CheckPressureUnits(iJct, JctObj(iJct).JOrifice.BackPressureType, JctObj(iJct).JOrifice.BackPressureUnits, UnitFlags, "Back/Exit Pressure", ErrLocation)
							CheckAndSetUnits(JctObj(iJct).JOrifice.BackTemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Back/Exit Temperature " & JctObj(iJct).JOrifice.BackTemperatureUnits
						End If
					End With
					With JctObj(iJct).JOrifice
						' For example, an orifice with FlowAreaType 0 has FlowAreaUnits checked
						' against LengthUnits and is reported as Flow Area Diameter.
						If .FlowAreaType = eOrifice.VariableArea Then
							CheckAndSetUnits(.FlowAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Flow Area " & JctObj(iJct).JOrifice.FlowAreaUnits
						Else
							CheckAndSetUnits(.FlowAreaUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Flow Area Diameter" & JctObj(iJct).JOrifice.FlowAreaUnits
						End If
					End With
					With JctObj(iJct).JOrifice
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JOrifice.RestrictedAreaUnits
					End With
				Case eJct.PresKnown
					' waste no time with connecting pipes:  pipe interface pressure and fluid temperature are assigned values in CheckPipeInterfaceConditions
					'		then set to Nodeobj.Pressure in SetGradePkg method CSolnMgr.SetGradePkg at run time
					'	also, they are assigned UnitFlags(?).  There is no need to set them
					With JctObj(iJct).JPresKnown
						' A known-pressure junction checks its assigned pressure, its temperature
						' and then its restricted area, each as its own family.
						CheckAndSetUnits(.PressureUnits, SysUnit.PressureUnits, UnitFlags(SysUnit.PressureUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Assigned Pressure " & JctObj(iJct).JPresKnown.PressureUnits
						CheckAndSetUnits(.TemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Assigned Temperature " & JctObj(iJct).JPresKnown.TemperatureUnits
					End With
					With JctObj(iJct).JPresKnown
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JPresKnown.RestrictedAreaUnits
					End With
				Case eJct.Pump
					With JctObj(iJct).JPump
						' PumpType picks the family for DesignFlowHeadUnits. For example,
						' KnownMassFlowrate checks it as a mass flow and KnownHeadRise checks it
						' as a length. LossCurve instead checks the curve units through the loss
						' helper with NoFrictionLoss. Any other PumpType checks none of these.
						Select Case JctObj(iJct).JPump.PumpType
							Case ePumpType.LossCurve
								CheckLossUnits(iJct, ePressureLossType.NoFrictionLoss, JctObj(iJct).JPump.PressureType, JctObj(iJct).JPump.PressureUnits, JctObj(iJct).JPump.FlowType, JctObj(iJct).JPump.FlowUnits, UnitFlags, ErrLocation)
							Case ePumpType.KnownFlowrate
								CheckAndSetUnits(.DesignFlowHeadUnits, SysUnit.FlowRateUnits, UnitFlags(SysUnit.FlowRateUnits), UnitError)
								If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Compressor Known Flowrate " & JctObj(iJct).JPump.DesignFlowHeadUnits
							Case ePumpType.KnownMassFlowrate
								CheckAndSetUnits(.DesignFlowHeadUnits, SysUnit.MassFlowRateUnits, UnitFlags(SysUnit.MassFlowRateUnits), UnitError)
								If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Compressor Known Flowrate " & JctObj(iJct).JPump.DesignFlowHeadUnits
							Case ePumpType.KnownPressRise
								CheckAndSetUnits(.DesignFlowHeadUnits, SysUnit.PressureDifferenceUnits, UnitFlags(SysUnit.PressureDifferenceUnits), UnitError)
								If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Compressor Known Pressure Rise " & JctObj(iJct).JPump.DesignFlowHeadUnits
							Case ePumpType.KnownHeadRise
								CheckAndSetUnits(.DesignFlowHeadUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
								If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Compressor Known Head Rise " & JctObj(iJct).JPump.DesignFlowHeadUnits
						End Select
						CheckAndSetUnits(.PowerUnits, SysUnit.PowerUnits, UnitFlags(SysUnit.PowerUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Power " & JctObj(iJct).JPump.PowerUnits
						' Runs once per configuration from 1 to NumConfigs, so a pump with zero
						' configurations skips both the impeller diameter and runout flow checks.
						For iPump As Integer = 1 To JctObj(iJct).JPump.NumConfigs
							With JctObj(iJct).JPump.PumpConfig(iPump)
								CheckAndSetUnits(.ImpellerDiaUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
								If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Impeller Diameter" & JctObj(iJct).JPump.PumpConfig(iPump).ImpellerDiaUnits
								CheckFlowUnits(iJct, .RunoutFlowType, .RunoutFlowUnits, UnitFlags, "Runout Flow", ErrLocation)
							End With
						Next
						' Seal drag units are indexed from 1, and each is checked as a power.
						For iPump As Integer = 1 To JctObj(iJct).JPump.NumSealDrags
							CheckAndSetUnits(.SealDragUnits(iPump), SysUnit.PowerUnits, UnitFlags(SysUnit.PowerUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Seal Drag " & JctObj(iJct).JPump.SealDragUnits(iPump)
						Next
						CheckAndSetUnits(.MaxMinImpellerDiaUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Max/Min Impeller Diameter" & JctObj(iJct).JPump.MaxMinImpellerDiaUnits
						' NoneControl is an empty case, so an uncontrolled pump checks no control
						' units. Pressure and flow controls go to different helpers with the same
						' ControlUnits field.
						Select Case .ControlType
							Case eControlType.NoneControl
							Case eControlType.HGPControl, eControlType.SGPControl
								CheckPressureUnits(iJct, JctObj(iJct).JPump.ControlType, .ControlUnits, UnitFlags, "Control Pressure", ErrLocation)
							Case eControlType.NFControl, eControlType.VFRControl
								CheckFlowUnits(iJct, JctObj(iJct).JPump.ControlType, .ControlUnits, UnitFlags, "Control Flow", ErrLocation)
						End Select
						' The max efficiency flow and reference density are checked for every
						' pump, whatever its PumpType or ControlType.
						CheckFlowUnits(iJct, .MaxEfficiencyType, .MaxEfficiencyFlowUnits, UnitFlags, "Max Efficiency Flow", ErrLocation)
						CheckAndSetUnits(.RefDensityUserUnits, SysUnit.DensityUnits, UnitFlags(SysUnit.DensityUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Base Fan Density " & JctObj(iJct).JPump.RefDensityUserUnits
					End With

				Case eJct.Tank
					With JctObj(iJct).JTank
						' Each tank checks four fields in turn, depth as a length, surface
						' pressure, density and temperature, each reported under its own label.
						CheckAndSetUnits(.DepthUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Depth " & JctObj(iJct).JTank.DepthUnits
						' surface pressure is flowing pressure when flow head is selected
						CheckAndSetUnits(.SurfacePressureUnits, SysUnit.PressureUnits, UnitFlags(SysUnit.PressureUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Surface Pressure " & JctObj(iJct).JTank.SurfacePressureUnits
						CheckAndSetUnits(.DensityUnits, SysUnit.DensityUnits, UnitFlags(SysUnit.DensityUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Density " & JctObj(iJct).JTank.DensityUnits
						CheckAndSetUnits(.TemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Assigned Temperature " & JctObj(iJct).JTank.TemperatureUnits
					End With
				Case eJct.Screen
					With JctObj(iJct).JScreen
						CheckLossUnits(iJct, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFlags, ErrLocation)
					End With
					With JctObj(iJct).JScreen
						CheckAndSetUnits(.FlowAreaUnits, SysUnit.AreaUnits, UnitFlags(1), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Flow Area " & JctObj(iJct).JScreen.FlowAreaUnits
					End With
					With JctObj(iJct).JScreen
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JScreen.RestrictedAreaUnits
					End With
				Case eJct.Spray
					With JctObj(iJct).JSpray
						' A spray checks its loss units, flow area, exit pressure through the
						' pressure helper, and exit temperature, all unconditionally.
						CheckLossUnits(iJct, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFlags, ErrLocation)
						CheckAndSetUnits(.FlowAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Flow Area " & JctObj(iJct).JSpray.FlowAreaUnits
						CheckPressureUnits(iJct, .ExitPressureType, .ExitPressureUnits, UnitFlags, "Exit Pressure", ErrLocation)
						CheckAndSetUnits(.ExitTemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Exit Temperature " & JctObj(iJct).JSpray.ExitTemperatureUnits
					End With
				' Surface matches no real junction type, so this empty case never runs for a
				' junction of this program.
				Case eJct.Surface ' nothing to set
				Case eJct.Valve
					With JctObj(iJct).JValve
						CheckLossUnits(iJct, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFlags, ErrLocation)
						' Loss units and restricted area are checked for every valve. Back
						' pressure and back temperature are checked only for an atmospheric exit.
						If .ExitType = eValve.Atmospheric Then
							CheckPressureUnits(iJct, JctObj(iJct).JValve.BackPressureType, .BackPressureUnits, UnitFlags, "Back/Exit Pressure", ErrLocation)
							CheckAndSetUnits(JctObj(iJct).JValve.BackTemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
							If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Back/Exit Temperature " & JctObj(iJct).JValve.BackTemperatureUnits
						End If
					End With
					With JctObj(iJct).JValve
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JValve.RestrictedAreaUnits
					End With
				Case eJct.Tee ' outlet end loss is computed, while remaining losses left as lost pressures
				Case eJct.Venturi
					With JctObj(iJct).JVenturi
						' unitflags don't matter - displayed as non editable and unit doesn't print
						CheckLossUnits(iJct, .LossType, .PressureType, .PressureUnits, .FlowType, .FlowUnits, UnitFlags, ErrLocation)
						CheckAndSetUnits(.FlowAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " Flow Area " & JctObj(iJct).JVenturi.FlowAreaUnits
					End With
					With JctObj(iJct).JVenturi
						CheckAndSetUnits(.RestrictedAreaUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Jct #" & JctNum & " CdA " & JctObj(iJct).JVenturi.RestrictedAreaUnits
					End With
			End Select
		Next iJct
		' Pipes
		For iPipe = 1 To MaxPipeIndex
			With PipeObj(iPipe)
				PipeNum = Str(.Number)
				' Each pipe field is copied into PipeUnits before its check, and the message
				' reports that copy.
				PipeUnits = .LengthUnits
				CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Length " & PipeUnits
				' Reset because the initial flow check may not run. Without it, a length error
				' would also add an Initial Flow entry for a pipe whose InitialFlowType is neither
				' known type.
				UnitError = 0
				If .InitialFlowType = ePipeFlow.FlowKnown Then
					PipeUnits = .InitialFlowUnits
					CheckAndSetUnits(PipeUnits, SysUnit.FlowRateUnits, UnitFlags(SysUnit.FlowRateUnits), UnitError)
				ElseIf .InitialFlowType = ePipeFlow.MassFlowKnown Then
					PipeUnits = .InitialFlowUnits
					CheckAndSetUnits(PipeUnits, SysUnit.MassFlowRateUnits, UnitFlags(SysUnit.MassFlowRateUnits), UnitError)
				End If
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Initial Flow " & PipeUnits
				' Roughness units are checked only when RoughnessType is 0. Any other type leaves
				' them unexamined.
				If .RoughnessType = 0 Then
					PipeUnits = .RoughnessUnits
					CheckAndSetUnits(PipeUnits, SysUnit.AbsoluteRoughnessUnits, UnitFlags(SysUnit.AbsoluteRoughnessUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Abs Roughness " & PipeUnits
				End If
				If .Geometry = ePipeGeometry.simplePipe Then ' Round Pipe
					' Under Option Compare Text, "none" and "NONE" also match. A pipe with any
					' other material string has no ID units checked here.
					If .Material = "None" Then ' ID links to properties, so
						PipeUnits = .IDUnits
						CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Inner Diameter " & PipeUnits
					End If
				ElseIf .Geometry = ePipeGeometry.CoaxialPipe Then ' Coaxial
					' A coaxial pipe checks three lengths: the outer pipe ID, the inner pipe OD
					' and the hydraulic diameter.
					PipeUnits = .NonCylinderDimension1Units
					CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Outer Pipe ID " & PipeUnits
					PipeUnits = .NonCylinderDimension2Units
					CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Inner Pipe OD " & PipeUnits
					PipeUnits = .IDUnits
					CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Hydraulic Dameter " & PipeUnits
				ElseIf .Geometry = ePipeGeometry.OpenChannel Then ' open channel
					' wetted area
					PipeUnits = .NonCylinderDimension1Units
					' For an open channel, dimension 1 holds a flow area, so it is checked against
					' the area family. Dimension 2 and the ID are checked as lengths.
					CheckAndSetUnits(PipeUnits, SysUnit.AreaUnits, UnitFlags(SysUnit.AreaUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Flow Area " & PipeUnits
					' wetted perimter
					PipeUnits = .NonCylinderDimension2Units
					CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Wetted Perim " & PipeUnits
					PipeUnits = .IDUnits
					CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Hydraulic Dameter " & PipeUnits
				ElseIf .Geometry = ePipeGeometry.HelicalCoil Then
					' For a helical coil, dimension 1 is the coil diameter and IDUnits is the
					' tubing diameter, and both are checked as lengths.
					PipeUnits = .NonCylinderDimension1Units
					CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Coil Diameter " & PipeUnits
					' Coil Tubing Diameter
					PipeUnits = .IDUnits
					CheckAndSetUnits(PipeUnits, SysUnit.LengthUnits, UnitFlags(SysUnit.LengthUnits), UnitError)
					If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Inner Diameter " & PipeUnits
				End If
				' The fluid and ambient property units below are checked for every pipe, whatever
				' its geometry. Vapor pressure uses the same pressure family as fluid pressure.
				CheckAndSetUnits(PipeObj(iPipe).FluidPressureUnits, SysUnit.PressureUnits, UnitFlags(SysUnit.PressureUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Fluid Pressure " & PipeObj(iPipe).FluidPressureUnits
				CheckAndSetUnits(PipeObj(iPipe).FluidTemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Fluid Temperature " & PipeObj(iPipe).FluidTemperatureUnits
				CheckAndSetUnits(PipeObj(iPipe).FluidDensityUnits, SysUnit.DensityUnits, UnitFlags(SysUnit.DensityUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Fluid Density " & PipeObj(iPipe).FluidDensityUnits
				CheckAndSetUnits(PipeObj(iPipe).FluidViscosityUnits, SysUnit.ViscosityUnits, UnitFlags(SysUnit.ViscosityUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Fluid Viscosity " & PipeObj(iPipe).FluidViscosityUnits
				CheckAndSetUnits(PipeObj(iPipe).FluidVaporPressureUnits, SysUnit.PressureUnits, UnitFlags(SysUnit.PressureUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Fluid Vapor Pressure " & PipeObj(iPipe).FluidVaporPressureUnits
				CheckAndSetUnits(PipeObj(iPipe).AmbientTemperatureUnits, SysUnit.TemperatureUnits, UnitFlags(SysUnit.TemperatureUnits), UnitError)
				If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & "Pipe #" & PipeNum & " Ambient Temperature " & PipeObj(iPipe).AmbientTemperatureUnits
			End With
		Next iPipe
		' DESIGN ALERTS
		For iCondition = 1 To DesignAlertMgr.NumDesignAlertSets
				With DesignAlertMgr.DesignAlertSet(iCondition)
					For iPipe = 1 To .NumDesignAlertParams
						' Only pipe alert sets are checked. Continue For moves to the next
						' parameter of the inner loop, so every parameter of a non-pipe set is
						' skipped without touching NumSys.
						Select Case .DASetObjType
							Case objtypesEnum.objtypePipe
								' A non-negative Parameter indexes PipeOutputParams. A negative
								' one is turned positive for SlurryOutputParams, so -3 reads
								' SlurryOutputParams(3).
								If .DesignAlertParam(iPipe).Parameter >= 0 Then ' pipe output, otherwise slurry
									NumSys = PipeOutputParams(.DesignAlertParam(iPipe).Parameter).UnitType
								Else
									NumSys = SlurryOutputParams(System.Math.Abs(.DesignAlertParam(iPipe).Parameter)).UnitType
								End If
							Case Else
								Continue For
						End Select
						' NumSys serves both as the family to check against and as the UnitFlags
						' slot, the same way the SysUnit values do above.
						CheckAndSetUnits(.DesignAlertParam(iPipe).Units, NumSys, UnitFlags(NumSys), UnitError)
						If UnitError > 0 Then ErrLocation = ErrLocation & vbCrLf & " Design Alert '" & .DASetName & "' " & .DesignAlertParam(iPipe).Units
					Next
				End With
		Next
	End Sub

End Module
