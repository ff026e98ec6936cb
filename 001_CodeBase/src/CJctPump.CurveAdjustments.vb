' Holds a pump junction's curve arithmetic: reference and fluid densities, VFD efficiency, NPSH
' required, impeller ratio and the affinity scaling of raw curve data and curve-fit constants.
' Fluid density comes from the static density of the pipes on either side of the parent junction.
' getDensity feeds GetCurveRefDensity and the raw-data scaling, so curve values measured at one
' density are rescaled to the fluid being solved. The Adjust* routines read a source data set or
' configuration and write scaled values into a separate target. The solver variant overwrites
' points in place, while the plot variants clear the target and rebuild it. The file also holds
' small helpers for legacy parameter-code mapping, transient-model reset and cost-group lookup.
Partial Friend Class CJctPump
	
	''' <summary>
	''' Codes start at 101 and count up by one, so jctpumplistPumpType is 102 and
	''' jctpumplistCurrentConfig is 103. Inserting or reordering a member shifts every later code.
	''' </summary>
	Private Enum jctpumplistItems
		jctpumplistSpecialCondition = 101
		jctpumplistPumpType
		jctpumplistCurrentConfig
		jctpumplistAllConfigs
		jctpumplistDesignFlow
		jctpumplistSpeed
		jctpumpListControlType
		jctpumplistViscCorrect
		jctpumplistMaxEfficiency
		jctpumplistThermalPercent
		jctpumplistSealDrag
		jctpumplistShaftSize
		jctpumplistMaxMinImpellerDia
		jctpumplistRefDensity
		jctpumplistOptFlag
		jctpumplistOptPumpList
		jctpumplistOptConstraint
		jctpumplistCurveParams
		jctpumplistPumpConstants
		jctpumplistNPSHConstants
		jctpumplistEffCurveConstants
		jctpumplistNPSHAffinityExp
		jctpumplistRunoutFlow
		jctpumplistPolyConst
		jctpumplistRempoteJct
		jctpumplistOptLink
		jctpumplistNPSHRefElev
		jctpumplistNomEfficiency
		jctpumplistNomNPSH
		jctpumplistCostDBDesc_DEAD
		jctpumplistCostFractionOperation_DEAD
		jctpumplistCostFractionMaterial_DEAD
		jctpumplistCostFractionInstallation_DEAD
		jctpumplistCostFractionMaintenance_DEAD
		jctpumplistCostGroupMaterial_DEAD
		jctpumplistCostGroupInstallation_DEAD
		jctpumplistCostGroupMaintenance_DEAD
		jctpumplistCostGroupOperation_DEAD
		jctpumplistMotorVFDEff
		jctpumplistNumParallelPumps
		jctpumplistImpellerRatio
		jctpumplistFirstTransientData
		jctpumplistSecondTransientData
		jctpumplistPctValues
		jctpumplistTransientSpecialCondition
		jctpumplistRepeatTransient
		jctpumplistAbsoluteTime
		jctpumplistFirstEvent
		jctpumplistSecondEvent
		jctpumplistCheckValve
		jctpumplistStagStaticRise
		jctpumpListControlSetting
		jctpumplistRatedPumpSpeedRPM
		jctpumplistSlurryDeRate
		jctpumplistSlurryEffDeRate
		jctpumplistSubmergedPump
		jctpumplistPeriodic
		jctpumplistChoppedSine
		jctpumplistFrequency
		jctpumplistAmplitude
		jctpumplistInertia
		jctpumplistSynchronousSpeed
		jctpumplistTransientModel
		jctpumplistFourQuadData
		jctpumplistBackwardsRotation
		jctpumplistUserPumpCH
		jctpumplistUserPumpCQ
		jctpumplistUserPumpCE
		jctpumplistFourQuadRatedConditions
		jctpumplistSubmergedPumpPressure
		jctpumplistSubmergedPumpTemperature
		jctpumplistPORSource
		jctpumplistPORUpper
		jctpumplistPORLower
		jctpumplistAORSource
		jctpumplistAORLowFull
		jctpumplistAORLowMin
		jctpumplistAORHighFull
		jctpumplistAORHighMin
		jctpumplistAORFlowUnits
		jctpumplistMinSpeed
		jctpumplistPipeGroup
	End Enum
	
	''' <summary>
	''' Density (lbm/ft3) at which the pump curve was taken, from RefDensityType: water at STP, the
	''' user's value, or, with no correction (or no user units), the fluid's own density so that
	''' the curve is used as given.
	''' </summary>
	Private Function GetCurveRefDensity() As Single
		Select Case RefDensityType
			Case refdensityEnum.WaterAtSTP
				GetCurveRefDensity = 62.375F
			Case refdensityEnum.UserSpecified
				If UnitsExist(RefDensityUserUnits) Then
					GetCurveRefDensity = RefDensityUserValue * UNITS.Convert_To_lbm_ft3(RefDensityUserUnits)
				Else
					GetCurveRefDensity = Me.getDensity(0)
				End If
			Case Else
				GetCurveRefDensity = Me.getDensity(0)
		End Select
	End Function

	Friend Function CalcVFDEfficiency(ByRef PowerBtuPerSec As Double) As Double
		Dim dblVFDEff As Double
		Dim snglPower As Single
		Dim snglOverUnderValue As Single
		
		' With no VFD curve, or no units on its X axis, the routine returns the special flag
		' GetSpecialOutputFlags(3, False) instead of an efficiency.
		If mvarVFDEfficiency Is Nothing OrElse UnitsExist(Me.VFDEfficiency.XUnits) = False Then
			CalcVFDEfficiency = GetSpecialOutputFlags(3, False)
		Else
			With Me.VFDEfficiency
				' The curve's X axis is power in its own units, so the solver's Btu/s value is
				' converted before the lookup.
				snglPower = PowerBtuPerSec * GetConversionFactor(9, "Btu/s", .XUnits)

				dblVFDEff = .GetInterpolatedValue(snglPower, 1, False, False, 0)
				'placed the following check in case of OOR data manager values
				If dblVFDEff > GetSpecialOutputFlags(0, True) Then
					CalcVFDEfficiency = dblVFDEff / 100
				Else
					CalcVFDEfficiency = dblVFDEff
				End If
			End With
		End If
	End Function
	
	Public Function CalcNPSHR(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByRef Density As Single = -1, Optional ByRef LocalG As Single = 1) As Double
		'pump needs these g terms because pressure is defined in ft and we need to convert to psig!
		Dim snglHead As Single
		Dim snglRxFlow As Single
		Dim sngPressDrop As Single
		Dim intRxPtr As Integer
		Dim LocalDensity As Single
		' The optional Density defaults to -1, which selects the fallback of 0.07. LocalG defaults
		' to 1.
		If Density < 0 Then
			LocalDensity = 0.07F
		Else
			LocalDensity = Density
		End If
		snglHead = 0
		sngPressDrop = 0
		
		' A config outside 1..mvarNumConfigs skips all of this, so the result is 0.
		If LocalConfig > 0 And LocalConfig <= mvarNumConfigs Then
			With mvarPumpConfig(LocalConfig)
				Select Case .NPSHCurveFitType
					' Polynomial fit: head = sum of c(i)*Q^i. With constants {10, 0.1} and Q = 50,
					' this gives 10 + 5 = 15.
					Case 1
						For intRxPtr = 0 To .NumNPSHCurveFitConsts - 1
							snglHead = snglHead + .NPSHCurveFitConstant(intRxPtr) * (Flowrate ^ intRxPtr)
						Next
					Case 2
						snglRxFlow = Flowrate
						' Raw-data fit: the data set is found by file name. A missing set, or one
						' with fewer than two points, leaves the head at 0, as does any other fit
						' type.
						intRxPtr = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
						If intRxPtr > 0 Then
							If COMPDATA.RawDataManager(intRxPtr).NumDataPoints > 1 Then
								snglHead = COMPDATA.RawDataManager(intRxPtr).GetInterpolatedValue(snglRxFlow, 2, True, False, 0)
							End If
						End If
				End Select
				
				Select Case PressureType
					' When the NPSH curve is given as a pressure, it is converted to psid and then
					' divided by density, gravity and a fixed factor to turn it into head.
					Case 1
						sngPressDrop = ConvertPressure(snglHead, PressureUnits, "psid", -1)
						snglHead = sngPressDrop / (LocalDensity * LocalG * 0.0002158399718807119)
				End Select
			End With
		End If
		
		CalcNPSHR = snglHead
	End Function
	
	Public Function OutputRhoStatic(Optional ByVal Location As Integer = 1) As Double
		If EXE_Mode Then
			' In EXE_Mode a failing lookup is skipped instead of raised, so the result can stay 0.
			On Error Resume Next
		End If
		Dim LocalPipeIndex As Integer

		Dim LocalJctSide As Integer
		Dim LocalRho As Double
		LocalRho = 0.0#
		If JctObj(Me.ParentJctIndex).NumberOfPipes > 0 Then
			' Only a junction with exactly two pipes can report the second side. That side reads
			' pipe 2 at its end 1, and every other case reads pipe 1 at its end 2.
			If Location = 2 And JctObj(Me.ParentJctIndex).NumberOfPipes = 2 Then
				LocalPipeIndex = JctObj(Me.ParentJctIndex).PipeIndex(2)
				LocalJctSide = 1
			Else
				LocalPipeIndex = JctObj(Me.ParentJctIndex).PipeIndex(1)
				LocalJctSide = 2
			End If
			If LocalPipeIndex > 0 Then
				LocalRho = PipeObj(LocalPipeIndex).OutputRhoStatic(LocalJctSide)
			End If
		End If
		OutputRhoStatic = LocalRho
	End Function
	
	Private Function GetImpellerRatio(ByVal LocalConfig As Integer) As Single
		Dim sngRatio As Single
		
		' A type outside 0..2 leaves the ratio at 0.
		Select Case ImpellerVariationType
			Case 0
				sngRatio = 1#
			Case 1
				If Me.ImpellerRatioSolver > 0 Then
					sngRatio = Me.ImpellerRatioSolver
				Else
					sngRatio = Me.ImpellerRatio
				End If
			Case 2
				' Type 2 turns an impeller size into a ratio by dividing by the config's solver
				' diameter. A size of 9 over a diameter of 10 gives 0.9. The solver size is
				' preferred when it is positive.
				If Me.ImpellerSizeSolver > 0 Then
					sngRatio = Me.ImpellerSizeSolver / mvarPumpConfig(LocalConfig).ImpellerDiaSolver
				Else
					sngRatio = Me.ImpellerSize / mvarPumpConfig(LocalConfig).ImpellerDiaSolver
				End If
		End Select
		
		GetImpellerRatio = sngRatio
	End Function
	
	Public Function getDensity(Optional ByRef Location As Integer = 0) As Single
		Dim J1Density As Single
		Dim J2Density As Single
		Dim LocalPipeIndex As Integer

		J1Density = 0.0#
		J2Density = 0.0#
		' Location 0 needs both sides, and 1 or 2 needs only its own side. Any other Location
		' computes neither and returns 0.
		If Location = 0 Or Location = 1 Then
			If JctObj(Me.ParentJctIndex).NumberOfPipes > 0 Then
				LocalPipeIndex = 0
				' The stored pipe index is used only when it is nonzero and within MaxPipeIndex.
				' Otherwise the pipe's tag number is resolved through PipeIndexFromTag.
				If JctObj(Me.ParentJctIndex).PipeIndex(1) <> 0 And MaxPipeIndex >= JctObj(Me.ParentJctIndex).PipeIndex(1) Then
					LocalPipeIndex = JctObj(Me.ParentJctIndex).PipeIndex(1)
				ElseIf JctObj(Me.ParentJctIndex).PipeNumber(1) <> 0 Then
					LocalPipeIndex = PipeIndexFromTag(JctObj(Me.ParentJctIndex).PipeNumber(1))
				End If
				If LocalPipeIndex <> 0 Then

					J1Density = PipeObj(LocalPipeIndex).OutputRhoStatic(2)
				End If
			End If

			' A missing pipe or a non-positive density falls back to 0.07, so callers that divide
			' by density never see zero.
			If J1Density <= 0 Then
				J1Density = 0.07F
			End If
		End If

		If Location = 0 Or Location = 2 Then
			If JctObj(Me.ParentJctIndex).NumberOfPipes > 0 Then
				LocalPipeIndex = 0
				If JctObj(Me.ParentJctIndex).PipeIndex(2) <> 0 And MaxPipeIndex >= JctObj(Me.ParentJctIndex).PipeIndex(2) Then
					LocalPipeIndex = JctObj(Me.ParentJctIndex).PipeIndex(2)
				ElseIf JctObj(Me.ParentJctIndex).PipeNumber(2) <> 0 Then
					LocalPipeIndex = PipeIndexFromTag((JctObj(Me.ParentJctIndex).PipeNumber(2)))
				End If
				If LocalPipeIndex <> 0 Then

					J2Density = PipeObj(LocalPipeIndex).OutputRhoStatic(1)
				End If
			End If

			If J2Density <= 0 Then
				J2Density = 0.07F
			End If
		End If

		' Location 0 combines both sides through Avg_S.
		Select Case Location
			Case 0
				getDensity = Avg_S(J1Density, J2Density)
			Case 1
				getDensity = J1Density
			Case 2
				getDensity = J2Density
		End Select
	End Function
	
	Public Sub CompressorDesignFlowVolSet(ByVal vdata As Double, Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
		If EXE_Mode Then
			On Error Resume Next
		End If
		' Input and solver values are stored in separate fields. Any other diaChangeType value is
		' ignored, and the Double is narrowed to Single.
		Select Case diaChangeType
			Case diaChangeEnum.diaInput
				mvarCompressorDesignFlowVol = CSng(vdata)
			Case diaChangeEnum.diaSolver
				mvarCompressorDesignFlowVolSolver = CSng(vdata)
		End Select
	End Sub
	
	Public Sub CompressorControlFlowVolSet(ByVal vdata As Double)
		mvarCompressorControlFlowVol = CSng(vdata)
	End Sub
	
	Public Function ImpellerTrimOkToUse() As Boolean
		Dim LocalConfig As Integer
		Dim strRPM As String
		Dim strUnits As String
		Dim intCurveFitType As Integer
		ImpellerTrimOkToUse = False
		' Trim is allowed only for PumpType 0 with a current config that has a positive RPM.
		If PumpType <> 0 Then Exit Function
		If CurrentConfig = 0 Then Exit Function
		If PumpConfig(CurrentConfig).RPM <= 0 Then Exit Function
		strRPM = ToSTR(PumpConfig(CurrentConfig).RPM)
		strUnits = PumpConfig(CurrentConfig).ImpellerDiaUnits
		intCurveFitType = PumpConfig(CurrentConfig).CurveFitType
		ImpellerTrimOkToUse = True
		' Every other config at the same speed (compared as text through ToSTR) must share the
		' current config's curve-fit type and diameter units. Configs at other speeds are ignored,
		' so 1750 and 3500 RPM configs may differ freely.
		For LocalConfig = 1 To NumConfigs
			With PumpConfig(LocalConfig)
				If LocalConfig <> CurrentConfig And ToSTR(.RPM) = strRPM Then
					If .CurveFitType <> intCurveFitType Or .ImpellerDiaUnits <> strUnits Then
						ImpellerTrimOkToUse = False
						Exit For
					End If
				End If
			End With
		Next LocalConfig
	End Function
	
	Private Sub AdjustRawDataForPumpData(ByRef SourceRawData As CRawDataSet, ByRef AdjustedRawData As CRawDataSet, ByRef AdjustNPSH As Boolean, ByRef AdjustEff As Boolean, ByRef NewSpeed As Single, ByRef NewImpellerRatio As Single, ByRef NewCH As Single, ByRef NewCQ As Single, ByRef NewCE As Single, Optional ByRef AffinityExp As Single = 2)
		Dim sngRefDensity As Single
		Dim sngCalcedFlow As Single
		Dim sngCalcedH As Single
		Dim sngCalcedEff As Single
		Dim dblBEP As Double
		Dim intCurrentXPtr As Integer
		Dim intCurrentYPtr As Integer
		Dim sngNPSH As Single
		Dim sngCH As Single
		Dim sngCQ As Single
		Dim sngCE As Single
		
		sngCalcedEff = -1
		sngRefDensity = -1
		
		' Get rawdata for important configuration and adjust
		' it to reflect the changes passed from the operating line
		' solutions
		
		If Me.ParentJctIndex <= 0 Then
			Exit Sub
		End If
		
		intCurrentXPtr = JctObj(Me.ParentJctIndex).PipeIndex(1)
		
		With SourceRawData
			For intCurrentYPtr = 1 To .NumDataPoints
				Dim intXPtr As Integer = 1
				' The fluid density is fetched once and cached in sngRefDensity for the remaining
				' points.
				If Me.FlowType = 0 And sngRefDensity < 0 Then
					sngRefDensity = CSng(Me.getDensity(0))
				End If
				sngCalcedFlow = .XValueSolverUnits(intCurrentYPtr)
				' For FlowType 0 the X value is multiplied by fluid density. Otherwise it is
				' scaled by the ratio of fluid density to curve reference density.
				If Me.FlowType = 0 Then
					sngCalcedFlow = sngCalcedFlow * sngRefDensity
					dblBEP = (.XValueSolverUnits(intCurrentYPtr) / 0.0022280100000000003)
				Else
					sngCalcedFlow = sngCalcedFlow * Me.getDensity(0) / GetCurveRefDensity
					If sngRefDensity > 0 Then
						dblBEP = (sngCalcedFlow / sngRefDensity) / 0.0022280100000000003
					End If
				End If
				
				' Affinity scaling runs only without viscosity correction or slurry derating. With
				' either one, AdjustedRawData is left untouched.
				If Not (ViscosityCorrection Or SlurryDerateMethod >= 1) Then
					sngCH = 1
					sngCQ = 1
					sngCE = 1
					sngCalcedFlow = sngCalcedFlow * NewSpeed * NewImpellerRatio
					' Only points whose head exceeds the GetSpecialOutputFlags(0, False) threshold
					' are rewritten. Other points keep whatever AdjustedRawData already holds.
					If .YValueSolverUnits(intCurrentYPtr, intXPtr) > GetSpecialOutputFlags(0, False) Then
						'Pump Head 
						Select Case Me.PressureType
							Case 1
								' A pressure-based curve is rescaled by fluid density over curve
								' reference density.
								sngCalcedH = .YValueSolverUnits(intCurrentYPtr, intXPtr) * Me.getDensity(0) / GetCurveRefDensity
							Case 0
								sngCalcedH = .YValueSolverUnits(intCurrentYPtr, intXPtr)
						End Select

						' Affinity laws: flow scales with speed times ratio, and head with their
						' square. Speed 0.9 at ratio 1 gives flow ×0.9 and head ×0.81.
						sngCalcedH = sngCalcedH * NewSpeed ^ 2 * NewImpellerRatio ^ 2
						' Overwrites point intCurrentYPtr in place rather than appending, unlike
						' the plot routines, which clear and add.
						Call AdjustedRawData.AdjustXYSolver(intCurrentYPtr, sngCalcedFlow, sngCalcedH, intXPtr)
					End If
				End If
			Next 
		End With
	End Sub	
	
	
	Public Sub AdjustRawDataForPumpFormPlot(ByRef SourceRawData As CRawDataSet, ByRef AdjustedRawData As CRawDataSet, ByRef AdjustNPSH As Boolean, ByRef AdjustEff As Boolean, ByRef NewSpeed As Single, ByRef NewImpellerRatio As Single, ByRef NewCH As Single, ByRef NewCQ As Single, ByRef NewCE As Single, Optional ByRef AffinityExp As Single = 2)
		Dim intCurrentYPtr As Integer
		Dim intCurrentXPtr As Integer
		Dim sngCalcedFlow As Single
		Dim sngCalcedH As Single
		Dim sngCalced1 As Single
		Dim sngCalcEff As Single
		Dim sngCalcedNPSH As Single
		
		' The target is emptied first. With viscosity correction or slurry derating, no points are
		' added, so it stays empty.
		AdjustedRawData.ClearAllXYData()
		With SourceRawData
			For intCurrentYPtr = 1 To .NumDataPoints
				intCurrentXPtr = 1
				sngCalcedFlow = .XValue(intCurrentYPtr)
				If Not (ViscosityCorrection Or SlurryDerateMethod >= 1) Then
					sngCalcEff = 1
					sngCalcedNPSH = 1
					sngCalced1 = 1
					' Display-unit values are used here. Speed 1.1 with ratio 0.95 scales flow by
					' 1.045 and head by about 1.092.
					sngCalcedFlow = sngCalcedFlow * NewSpeed * NewImpellerRatio
					sngCalcedH = .YValue(intCurrentYPtr, intCurrentXPtr)
					sngCalcedH = sngCalcedH * NewSpeed ^ 2 * NewImpellerRatio ^ 2
					Call AdjustedRawData.AddXYData(sngCalcedFlow, sngCalcedH, intCurrentXPtr, 0, False)
				End If
			Next 
		End With
	End Sub
	
	Public Sub AdjustEffDataForPumpFormPlot(ByRef SourceRawData As CRawDataSet, ByRef AdjustedRawData As CRawDataSet, ByRef NewCQ As Single, ByRef NewCE As Single)
		Dim intCurrentYPtr As Integer
		Dim intCurrentXPtr As Integer
		Dim sngCalcedFlow As Single
		Dim sngCalcEff As Single
		Dim sngCurveConst As Single
		Dim sngCQ As Single ' efficiency flow constant
		
		AdjustedRawData.ClearAllXYData()
		sngCurveConst = NewCE
		sngCQ = NewCQ
		
		With SourceRawData
			For intCurrentYPtr = 1 To .NumDataPoints
				sngCalcedFlow = .XValue(intCurrentYPtr)
				sngCalcedFlow = sngCalcedFlow * sngCQ
				' Efficiency is read from the data set's second Y column.
				intCurrentXPtr = 2
				' For settling slurry with derating and efficiency derating type 1, the slurry
				' derating value replaces NewCE as the efficiency multiplier.
				If SlurryMode() = slurrymodeEnum.slurrymodeSettling And SlurryDerateMethod >= 1 Then
					If SlurryEffDeratingType = 1 Then sngCurveConst = SlurryEffDeratingValue
				End If
				sngCalcEff = .YValue(intCurrentYPtr, intCurrentXPtr)
				sngCalcEff = sngCalcEff * sngCurveConst
				Call AdjustedRawData.AddXYData(sngCalcedFlow, sngCalcEff, intCurrentXPtr, 0, False)
			Next 
		End With
	End Sub
	
	Public Sub AdjustCurveFitsForPumpData(ByRef SourceConfig As CPumpConfiguration, ByRef AdjustedConfig As CPumpConfiguration, ByRef AdjustNPSH As Boolean, ByRef AdjustEff As Boolean, ByRef NewSpeed As Single, ByRef NewImpellerRatio As Single, ByRef NewCH As Single, ByRef NewCQ As Single, ByRef NewCE As Single, Optional ByRef AffinityExp As Single = 2)
		Dim intCurrentPtr As Integer
		' Each term is divided by a power of NewCQ, and efficiency uses negative powers of speed
		' and ratio. Any zero therefore leaves AdjustedConfig unchanged.
		If NewSpeed = 0 Or NewImpellerRatio = 0 Or NewCQ = 0 Then Exit Sub

		With SourceConfig
			' Calculate new elevation head pump constants from old pump constants
			For intCurrentPtr = 0 To .NumCurveFitConsts - 1
				' Head term i scales by CH*(N*D)^(2-i)/CQ^i. A constant term of 100 at speed 0.9
				' and ratio 1 becomes 81, while the Q² term is unchanged by speed.
				AdjustedConfig.CurveFitConstantSolver(intCurrentPtr) = .CurveFitConstantSolver(intCurrentPtr) * NewCH * NewSpeed ^ (2 - intCurrentPtr) * NewImpellerRatio ^ (2 - intCurrentPtr) / NewCQ ^ intCurrentPtr
			Next 
			If AdjustNPSH Then
				For intCurrentPtr = 0 To .NumNPSHCurveFitConsts - 1
					' For impeller variation type 1, NPSH ignores the impeller ratio and scales by
					' speed alone, using AffinityExp in place of 2.
					If Me.ImpellerVariationType = 1 Then
						AdjustedConfig.NPSHCurveFitConstantSolver(intCurrentPtr) = .NPSHCurveFitConstantSolver(intCurrentPtr) * NewSpeed ^ (AffinityExp - intCurrentPtr) / NewCQ ^ intCurrentPtr
					Else
						AdjustedConfig.NPSHCurveFitConstantSolver(intCurrentPtr) = .NPSHCurveFitConstantSolver(intCurrentPtr) * NewSpeed ^ (AffinityExp - intCurrentPtr) * NewImpellerRatio ^ (AffinityExp - intCurrentPtr) / NewCQ ^ intCurrentPtr
					End If
				Next
			End If

			If AdjustEff Then
				For intCurrentPtr = 0 To .NumEffCurveFitConsts - 1
					' PowerType 0 scales efficiency terms by CE/(N*D*CQ)^i. PowerType 1 uses
					' CH*CQ/CE*(N*D)^(3-i)/CQ^i. Any other PowerType leaves the efficiency
					' constants as they were.
					If Me.PowerType = 0 Then
						AdjustedConfig.EffCurveFitConstantSolver(intCurrentPtr) = .EffCurveFitConstantSolver(intCurrentPtr) * NewSpeed ^ (-intCurrentPtr) * NewImpellerRatio ^ (-intCurrentPtr) * NewCE / NewCQ ^ intCurrentPtr
					ElseIf Me.PowerType = 1 Then
						AdjustedConfig.EffCurveFitConstantSolver(intCurrentPtr) = .EffCurveFitConstantSolver(intCurrentPtr) * NewCH * NewCQ / NewCE * NewSpeed ^ (3 - intCurrentPtr) * NewImpellerRatio ^ (3 - intCurrentPtr) / NewCQ ^ intCurrentPtr
					End If
				Next 
			End If
		End With

	End Sub

	Public Sub CheckAndClearTransientModel()
		' Whatever AbsoluteTime is, the model is reset to 0 when the first transient data set has
		' no points.
		If TransientModel = 0 Then Exit Sub
		If AbsoluteTime >= 1 Then
			'one data set
			If mvarTransientData(0).NumDataPoints = 0 Then
				TransientModel = 0
			End If
		Else
			If mvarTransientData(0).NumDataPoints = 0 Then
				TransientModel = 0
			End If
		End If
	End Sub

	Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
		' Old codes 110–137 map to new codes, and all other codes pass through. The mapping is not
		' idempotent: 110 becomes 118, which would become 142 on a second pass. Each value must
		' therefore be converted only once.
		Select Case OldI4Param
			Case 110
				ConvertI4MDParam = 118
			Case 111
				ConvertI4MDParam = 119
			Case 112
				ConvertI4MDParam = 120
			Case 113
				ConvertI4MDParam = 121
			Case 114
				ConvertI4MDParam = 122
			Case 115
				ConvertI4MDParam = 123
			Case 116
				ConvertI4MDParam = 127
			Case 117
				ConvertI4MDParam = 156
			Case 118
				ConvertI4MDParam = 142
			Case 119
				ConvertI4MDParam = 143
			Case 120
				ConvertI4MDParam = 144
			Case 121
				ConvertI4MDParam = 145
			Case 122
				ConvertI4MDParam = 146
			Case 123
				ConvertI4MDParam = 147
			Case 124
				ConvertI4MDParam = 157
			Case 125
				ConvertI4MDParam = 158
			Case 126
				ConvertI4MDParam = 159
			Case 127
				ConvertI4MDParam = 160
			Case 128
				ConvertI4MDParam = 148
			Case 129
				ConvertI4MDParam = 149
			Case 130
				ConvertI4MDParam = 150
			Case 131
				ConvertI4MDParam = 161
			Case 132
				ConvertI4MDParam = 162
			Case 133
				ConvertI4MDParam = 140
			Case 134
				ConvertI4MDParam = 163
			Case 135
				ConvertI4MDParam = 164
			Case 136
				ConvertI4MDParam = 165
			Case 137
				ConvertI4MDParam = 152
			Case Else
				ConvertI4MDParam = OldI4Param
		End Select
	End Function

	Friend Function GetMaxCostGroupIndex(ByVal LocalCostType As optobjCostTypeEnum) As Integer
		Dim LocalGroupName As String
		Dim intIndex As Integer

		Try
			GetMaxCostGroupIndex = 0

			' The group name comes from the parent junction for this cost type.
			LocalGroupName = JctObj(ParentJctIndex).GetMaxCostGroup(LocalCostType)

			'filter any blank names or name of none
			If EmptyString(LocalGroupName) = False Then
				' The name is looked up among the group type that matches the cost type. Operation
				' or any other cost type leaves the index 0, as does any exception.
				Select Case LocalCostType
					Case optobjCostTypeEnum.optobjCostTypeMaterial
						GetMaxCostGroupIndex = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
					Case optobjCostTypeEnum.optobjCostTypeInstallation
						GetMaxCostGroupIndex = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
					Case optobjCostTypeEnum.optobjCostTypeMaintenance
						GetMaxCostGroupIndex = COMPDATA.WkspGroups.GetGroupNameIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
				End Select
			End If
		Catch ex As Exception
			GetMaxCostGroupIndex = 0
		End Try
	End Function

End Class
