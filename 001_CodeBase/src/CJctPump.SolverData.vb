' Prepares and reports the solver-side state of a pump or compressor junction. It evaluates head
' or pressure rise from polynomial or raw-data curves, converts user control settings into solver
' units, and seeds steady-state values before a transient run. It also finds the best efficiency
' point, computes shaft or drive power, and converts solver values back into user units.
' SetupInitialSolverData resets the reference density, control settings and solver variables.
' UpdateDensityDependentValues feeds UpdateBEP, which calls CalcHeadRise. SetupTransientData reads
' the parent junction's pipe results and calls CalcPowerSolverUnits, which in turn uses
' CalcMotorEfficiency. All of these share the 1-based mvarPumpConfig array (valid indices 1 to
' mvarNumConfigs), CurrentConfig, and the solver fields such as SpeedSolver and PumpFlowSolver.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CJctPump

#Region "Pump Type Properties"
    ''' <summary>
    ''' Builds the 1-based mvarMDParameters list in three blocks: NumBefore entries copied from
    ''' CommonArray, then 11 fixed codes, then NumAfter entries taken from CommonArray starting at
    ''' NumBefore+1. For example, NumBefore=2 and NumAfter=3 give 16 entries: slots 1-2 are copied,
    ''' slots 3-13 hold the fixed codes, and slots 14-16 receive CommonArray(3..5). CommonArray must
    ''' therefore hold NumBefore+NumAfter items from index 1.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        ' In EXE_Mode, a failing statement, such as a read past the end of CommonArray, is skipped
        ' and leaves the element at its default of 0 instead of raising an error.
        If EXE_Mode Then On Error Resume Next

        ' Must equal the number of fixed assignments below, because the offset for the trailing
        ' block is computed from it.
        Const NumConstant As Integer = 11
        Dim i As Integer
        'NumBefore is the number of input parameters that precede the constant
        'parameters appended by this routine
        'NumConstant is the number of such parameters
        'NumAfter is the number of input parameters that follow the constant
        'parameters appended by this routine
        mvarNumMDParameters = NumBefore + NumConstant + NumAfter

        ' ReDim without Preserve discards any earlier list; the upper bound equals the count, so
        ' index 0 stays unused.
        ReDim mvarMDParameters(mvarNumMDParameters)

        'Copy first elements of common array
        For i = 1 To NumBefore
            mvarMDParameters(i) = CommonArray(i)
        Next i

        'Constant Parameters
        mvarMDParameters(NumBefore + 1) = 101
        mvarMDParameters(NumBefore + 2) = 102
        mvarMDParameters(NumBefore + 3) = 105
        mvarMDParameters(NumBefore + 4) = 103
        mvarMDParameters(NumBefore + 5) = 118
        mvarMDParameters(NumBefore + 6) = 119
        mvarMDParameters(NumBefore + 7) = 123
        mvarMDParameters(NumBefore + 8) = 151
        mvarMDParameters(NumBefore + 9) = 106
        mvarMDParameters(NumBefore + 10) = 107
        mvarMDParameters(NumBefore + 11) = 124

        'Copy remaining elements of common array
        For i = 1 To NumAfter
            ' Shifting by NumConstant places the trailing inputs after the fixed block, while
            ' reading continues in CommonArray right after the first NumBefore entries.
            mvarMDParameters(NumBefore + NumConstant + i) = CommonArray(NumBefore + i)
        Next i

    End Sub

#End Region

#Region "Class Initialization"
    ''' <summary>
    ''' Sets the type name from junction type text 17 and limits the junction to two pipes:
    ''' PipeIndex(1) is the inlet side and PipeIndex(2) the outlet side elsewhere in this class. MD
    ''' parameters stay at zero until SetMDDefaults runs.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        JctTypeName = COMPDATA.JunctionTypeText(17)
        mvarMaxNumPipes = 2
        mvarNumMDParameters = 0
        JctTypeVerNum = 9

    End Sub

    ''' <summary>
    ''' Gives the event and transient arrays bounds 0..1 and the data-origin arrays bounds 0..60
    ''' before the type defaults are set, so indexing them at 0 or 1 is valid straight after
    ''' construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ReDim mvarTransientData(1)
        ReDim mvarRepeatTransient(1)
        ReDim mvarEventParameter(1)
        ReDim mvarEventOperator(1)
        ReDim mvarEventValue(1)
        ReDim mvarEventValueUnits(1)
        ReDim mvarEventFirstLocation(1)
        ReDim mvarEventFirstObject(1)
        ReDim mvarEventSecondLocation(1)
        ReDim mvarEventSecondObject(1)
        ReDim mvarEventFirstObjectIndex(1)
        ReDim mvarEventSecondObjectIndex(1)
        ReDim mvarDataOrigin(60)
        ReDim mvarDataOriginDisplay(60)
        Class_Initialize_Renamed()
    End Sub
#End Region

#Region "Class Termination"
    Private Sub Class_Terminate_Renamed()
        mvarMDStore = Nothing
    End Sub
    ''' <summary>
    ''' Runs when the garbage collector finalizes the object, not at a predictable time. It drops
    ''' the mvarMDStore reference before the base finalizer runs.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
#End Region

#Region "General Pump Routines"
    ' Returns Head Rise Across Pump/Compressor
    Public Function CalcHeadRise(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByRef Density As Single = 62.375F, Optional ByRef LocalG As Single = 1.0F) As Double

        Dim HeadRise As Double
        Dim PressureRise As Double
        Dim i As Integer
        Dim H As Double
        Dim RawDataIndex As Integer

        ' Stays 0 when LocalConfig is outside 1..mvarNumConfigs or when the curve type is neither
        ' 1 nor 2.
        HeadRise = 0.0F
        PressureRise = 0.0F

        If LocalConfig > 0 And LocalConfig <= mvarNumConfigs Then

            ' Type 1 is a polynomial sum of c(i)*Q^i; for example, constants 100, 0 and -0.5 at
            ' Q=10 give 100-50=50. Type 2 interpolates the raw data set named by RawDataFileName,
            ' but only when that set exists and has at least two points; otherwise the result is
            ' 0.
            Select Case mvarPumpConfig(LocalConfig).CurveFitType
                Case 1
                    For i = 0 To mvarPumpConfig(LocalConfig).NumCurveFitConsts - 1
                        HeadRise = HeadRise + mvarPumpConfig(LocalConfig).CurveFitConstant(i) * Flowrate ^ i
                    Next i

                Case 2
                    H = Flowrate
                    RawDataIndex = COMPDATA.RawDataManager.GetDataSetIndex(mvarPumpConfig(LocalConfig).RawDataFileName)
                    If RawDataIndex > 0 Then
                        If COMPDATA.RawDataManager(RawDataIndex).NumDataPoints > 1 Then
                            HeadRise = COMPDATA.RawDataManager(RawDataIndex).GetInterpolatedValue(H, 1, True, False, 0)
                        End If
                    End If

            End Select

            ' For a pressure curve (PressureType 1), the curve value is read in PressureUnits,
            ' turned into psid, and then into feet of a fluid of the given Density and LocalG. For
            ' other types, the curve value is returned as head unchanged. The default Density of
            ' 62.375 matches the water value used for the reference density below.
            Select Case PressureType
                Case 1
                    PressureRise = HeadRise * UNITS.Convert_To_psid(PressureUnits)
                    'PressureRise is converted to feet of fluid having specified density
                    HeadRise = PressureRise / (Density * LocalG * 0.0002158399718807119 * 32.17404)

            End Select

        End If

        CalcHeadRise = HeadRise


    End Function

    ' Returns Pressure Rise Across Pump/Compressor
    Public Function CalcPressureRise(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByRef Density As Single = 0.07F, Optional ByRef LocalG As Single = 1.0F) As Double
        Dim HeadRise As Single
        Dim i As Integer
        Dim H As Single
        Dim RawDataIndex As Integer

        ' Same curve evaluation as CalcHeadRise, but the sum is kept in Single. The raw-data
        ' branch also passes the flow as Single.
        HeadRise = 0.0F

        If LocalConfig > 0 And LocalConfig <= mvarNumConfigs Then

            Select Case mvarPumpConfig(LocalConfig).CurveFitType
                Case 1
                    For i = 0 To mvarPumpConfig(LocalConfig).NumCurveFitConsts - 1
                        HeadRise = HeadRise + mvarPumpConfig(LocalConfig).CurveFitConstant(i) * Flowrate ^ i
                    Next i

                Case 2
                    H = CType(Flowrate, Single)
                    RawDataIndex = COMPDATA.RawDataManager.GetDataSetIndex(mvarPumpConfig(LocalConfig).RawDataFileName)
                    If RawDataIndex > 0 Then
                        If COMPDATA.RawDataManager(RawDataIndex).NumDataPoints > 1 Then
                            HeadRise = COMPDATA.RawDataManager(RawDataIndex).GetInterpolatedValue(H, 1, True, False, 0)
                        End If
                    End If

            End Select

            ' For a head curve (PressureType 0), the head is turned into pressure by multiplying
            ' by Density, LocalG and a fixed factor. For any other type, the curve value is
            ' already a pressure and is returned as is.
            Select Case PressureType
                Case 0
                    HeadRise = HeadRise * Density * LocalG * 0.0069444438888889

            End Select

        End If

        CalcPressureRise = HeadRise

    End Function

    ''' <summary>
    ''' The value is only written by UpdateDensityDependentValues, in CFS; the setter stores
    ''' nothing.
    ''' </summary>
    Public Property CompressorControlFlowVol() As Single
        Get
            CompressorControlFlowVol = mvarCompressorControlFlowVol
        End Get
        Set(ByVal Value As Single)

        End Set
    End Property

    ''' <summary>
    ''' DataType selects the input copy or the solver copy, with the solver copy as the default. Any
    ''' other enum value returns 0.
    ''' </summary>
    Public Property CompressorDesignFlowVol(Optional ByVal DataType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaSolver) As Single
        Get
            Select Case DataType
                Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                    CompressorDesignFlowVol = mvarCompressorDesignFlowVol
                Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                    CompressorDesignFlowVol = mvarCompressorDesignFlowVolSolver
            End Select

        End Get
        Set(ByVal Value As Single)

        End Set
    End Property

    ''' <summary>
    ''' Recomputes the control targets that depend on density and ambient pressure. Type 0, an
    ''' invalid parent junction, or missing control units leave all three targets at 0.
    ''' </summary>
    Public Sub UpdateDensityDependentValues()
        Dim PAmbient As Single
        Dim LocalDensity As Single

        'Initialize these values
        mvarPumpControlPressure = 0.0
        mvarPumpControlFlow = 0.0
        mvarCompressorControlFlowVol = 0.0

        If mvarControlType = 0 Then
            Exit Sub
        Else
            If ParentJctIndex > 0 Then 'We have a valid parent junction
                If UnitsExist(ControlUnits) Then

                    ' Density at index 0 is used both for the flow conversion and for the BEP
                    ' update at the end.
                    LocalDensity = getDensity(0)

                    Select Case mvarControlType
                        ' Type 6 is a suction pressure: the ambient pressure is taken at the inlet
                        ' elevation (JctElevation(1)) so ConvertPressure can handle gauge units.
                        ' Type 4 below does the same at the outlet elevation (JctElevation(2)).
                        Case 6

                            PAmbient = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)

                            mvarPumpControlPressure = UNITS.ConvertPressure(ControlValue, ControlUnits, "", PAmbient)

                        Case 4

                            PAmbient = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(2), 0)

                            mvarPumpControlPressure = UNITS.ConvertPressure(ControlValue, ControlUnits, "", PAmbient)

                        ' Volumetric control is stored both as a total mass flow and as a total
                        ' CFS value. For example, 2 ft3/s with a conversion factor of 1, a density
                        ' of 62.375 and 2 parallel pumps gives 249.5 lbm/s and 4 ft3/s. Without a
                        ' positive density, both stay at 0.
                        Case 1
                            If LocalDensity > 0.0 Then
                                mvarPumpControlFlow = ControlValue * UNITS.Convert_To_CFS(ControlUnits) * LocalDensity * NumberParallelPumps
                                'CompressorControlFlowVol is converted to CFS
                                mvarCompressorControlFlowVol = ControlValue * UNITS.Convert_To_CFS(ControlUnits) * NumberParallelPumps
                            End If

                        Case 2

                            ' Mass-flow control needs no density, only the unit factor and the
                            ' number of parallel pumps.
                            mvarPumpControlFlow = ControlValue * UNITS.Convert_To_lbm_s(ControlUnits) * NumberParallelPumps

                    End Select

                    ' Because a known density is passed, UpdateBEP redoes its search only when the
                    ' density has changed since its last call.
                    If LocalDensity > 0.0 Then
                        UpdateBEP(CurrentConfig, 0, LocalDensity, 0)
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Seeds the transient solver from the steady-state result. It reads flow and pressures from
    ''' the parent junction's pipes, then sets speed, power, pressure rise, pump flow, the slurry
    ''' multiplier and the control target. ParentJctIndex must be a valid junction here, and
    ''' NumberParallelPumps and NumberSeriesPumps must be nonzero because both are used as divisors.
    ''' </summary>
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

        Const NumTransPoints As Integer = 2

        Dim PressureDatum As Single
        Dim NumDatatypes(NumTransPoints - 1) As Integer
        Dim SpeedVal(NumTransPoints - 1) As Double
        Dim PipeIndex As Integer

        ' Flow through the pump is taken from the output flow of the inlet pipe.
        PipeIndex = JctObj(ParentJctIndex).PipeIndex(1)
        SteadyFlowCombinedPump = PipeObj(PipeIndex).OutputFlowPipe
        'Calculations based on steady flow for a single pump must account for the possibility
        'that two or more pumps in parallel comprise the pumping station
        SteadyFlowOnePump = SteadyFlowCombinedPump / NumberParallelPumps
        ' ControlPressureStagnation 0 uses stagnation pressures and any other value uses static
        ' pressures. In both cases, the upstream pressure comes from end 2 of the inlet pipe and
        ' the downstream pressure from end 1 of the outlet pipe.
        If ControlPressureStagnation = 0 Then
            If Not SubmergedPump Then
                SteadyPressureUpstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).OutputPressureStag(2)
                SteadyPressureDownstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(2)).OutputPressureStag(1)
            Else
                ' SubmergedPressureSolver is recalculated further down, and SteadyPressureUpstream
                ' is set again from the recalculated value.
                SteadyPressureUpstream = SubmergedPressureSolver
                SteadyPressureDownstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).OutputPressureStag(1)
            End If
        Else
            If Not SubmergedPump Then
                SteadyPressureUpstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).OutputPressureStatic(2)
                SteadyPressureDownstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(2)).OutputPressureStatic(1)
            Else
                SteadyPressureUpstream = SubmergedPressureSolver
                SteadyPressureDownstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).OutputPressureStatic(1)
            End If
        End If

        ' Rebuilds SubmergedPressureSolver from the pump input; for a non-submerged pump it stays
        ' 0.
        SubmergedPressureSolver = 0.0
        If SubmergedPump Then
            SubmergedPressureSolver = SubmergedPumpPressure
            ' Type 0 is a liquid level: it is converted to feet and, without variable gravity, to
            ' pressure as (level minus elevation)*HToP plus ambient. For example, level 110,
            ' elevation 100, HToP 0.433 and ambient 14.7 give 19.03. With variable gravity, the
            ' value is left in feet.
            If SubmergedPumpPressureType = 0 Then
                PipeIndex = JctObj(ParentJctIndex).PipeIndex(1)
                SubmergedPressureSolver = SubmergedPumpPressure * UNITS.Convert_To_Feet(SubmergedPumpPressureUnits)
                If Not COMPDATA.SystemData.VariableGExists Then
                    PressureDatum = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)
                    SubmergedPressureSolver = (SubmergedPressureSolver - JctObj(ParentJctIndex).JctElevation(1)) * PipeObj(PipeIndex).HToP + PressureDatum
                End If
            Else
                ' Any other type is already a pressure; ambient pressure at the inlet elevation
                ' lets gauge units convert.
                PressureDatum = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)
                SubmergedPressureSolver = UNITS.ConvertPressure(SubmergedPumpPressure, SubmergedPumpPressureUnits, "", PressureDatum)
            End If

            ' Temperature is stored in deg. R. Without heat transfer the system temperature is
            ' used, and if its units are missing the previous SubmergedTemperatureSolver value is
            ' kept.
            If IsHeatTransferModeled() Then
                SubmergedTemperatureSolver = UNITS.ConvertTemperature(SubmergedPumpTemperature, SubmergedPumpTemperatureUnits, "deg. R")
            Else
                If UnitsExist(COMPDATA.SystemData.TemperatureUnits) Then
                    SubmergedTemperatureSolver = UNITS.ConvertTemperature(COMPDATA.SystemData.Temperature, COMPDATA.SystemData.TemperatureUnits, "deg. R")
                End If
            End If

        End If


        ' Replaces the upstream value set earlier with the freshly computed submerged pressure.
        If SubmergedPump Then
            SteadyPressureUpstream = SubmergedPressureSolver
        End If

        ' For example, downstream 100 and upstream 40 with 2 pumps in series give a stored rise of
        ' 30 per pump.
        SteadyPressureRise = SteadyPressureDownstream - SteadyPressureUpstream

        'Normalize Pressure Rise over all pumps in series
        SteadyPressureRise = SteadyPressureRise / NumberSeriesPumps

        ' SpecialCondition 0 takes the speed from GSC variable 17 if it is active. Otherwise it
        ' starts at 1.0, uses Speed when that is positive and there is no control, or uses
        ' CalcCtrlPumpSpeed when a control is set. Conditions 1 and 2 force zero speed, and any
        ' other value leaves SteadySpeed unchanged.
        Select Case JctObj(ParentJctIndex).SpecialCondition

            Case 0
                If GSCManager.ActiveVariableIndex(17, JctObj(ParentJctIndex).Number, 0) > 0 Then
                    'Speed is provided in GSC, use Speed Solver Value
                    SteadySpeed = SpeedSolver
                Else 'Speed is not provided in GSC
                    'Set speed to specified value
                    SteadySpeed = 1.0
                    If (Speed > 0.0) And (mvarControlType = 0) Then
                        'Speed defined and no control variable enabled
                        SteadySpeed = Speed
                    ElseIf mvarControlType > 0 Then
                        SteadySpeed = CalcCtrlPumpSpeed(ParentJctIndex, 0)
                    End If
                End If

            Case 1, 2
                'Skip steady-state calibration and disabled pump junctions
                SteadySpeed = 0.0#

        End Select

        SpeedSolver = SteadySpeed
        LastSpeed = SteadySpeed
        ' Power is evaluated at the flow scaled back to the curve's speed and then multiplied by
        ' speed cubed. For example, speed 0.8 and flow 8 evaluate the curve at 10 and multiply the
        ' result by 0.512. Zero speed gives zero power and avoids dividing by zero.
        If NumConfigs >= 1 Then
            If SteadySpeed > 0.0 Then
                LastPower = CalcPowerSolverUnits(CurrentConfig, SteadyFlowOnePump / SteadySpeed, False) * (SteadySpeed ^ 3)
            Else
                LastPower = 0.0
            End If
        End If

        ' Undoes the per-pump normalization and divides by the junction's DesignFactor, and by
        ' PumpCH when it is positive. For example, 30 per pump, 2 in series, DesignFactor 1.2 and
        ' PumpCH 1 give 50. Without a parent junction, only the series count is applied.
        If ParentJctIndex > 0 Then
            If PumpCH > 0 Then
                PressureRiseSolver = SteadyPressureRise * NumberSeriesPumps / JctObj(ParentJctIndex).DesignFactor / PumpCH
            Else
                PressureRiseSolver = SteadyPressureRise * NumberSeriesPumps / JctObj(ParentJctIndex).DesignFactor
            End If
        Else
            PressureRiseSolver = SteadyPressureRise * NumberSeriesPumps
        End If

        'Set pump flow for solver
        PumpFlowSolver = SteadyFlowOnePump * NumberParallelPumps

        ' Pump types 1 and 2 ask PIPEMod for a slurry multiplier, passing 0 and 1 respectively as
        ' the last argument; all other types use 1.
        If PumpType = 1 Then
            SlurryFlowMultiplier = PIPEMod.GetSlurryFlowMultiplier(ParentJctIndex, JctObj(ParentJctIndex).PipeIndex(1), SlurryFlowType, 0)
        ElseIf PumpType = 2 Then
            SlurryFlowMultiplier = PIPEMod.GetSlurryFlowMultiplier(ParentJctIndex, JctObj(ParentJctIndex).PipeIndex(1), SlurryFlowType, 1)
        Else
            SlurryFlowMultiplier = 1.0
        End If

        PumpFlowSolver = PumpFlowSolver * SlurryFlowMultiplier

        ' Sets the control target and whether the pump controls the transient. Types 3 and 4 act
        ' at the discharge, using the outlet elevation, and types 5 and 6 at the suction, using
        ' the inlet elevation. Types 3 and 5 keep the value in feet, while 4 and 6 convert it to
        ' pressure. When the junction uses GSC variable type 4, ControlValueSolver is not set
        ' here.
        Select Case ControlType

            Case 0
                ControlValueSolver = 0.0
                PumpIsControllingTransient = False

            Case 3, 4
                If Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then
                    If ControlType = 3 Then
                        ' convert pressure to feet
                        PipeIndex = JctObj(ParentJctIndex).PipeIndex(2)
                        ControlValueSolver = ControlValue * UNITS.Convert_To_Feet(ControlUnits)
                        PressureDatum = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(2), 0)
                    ElseIf ControlType = 4 Then

                        PressureDatum = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(2), 0)
                        ControlValueSolver = UNITS.ConvertPressure(ControlValue, ControlUnits, "", PressureDatum)

                    End If
                End If
                Select Case JctObj(ParentJctIndex).SpecialCondition

                    Case 0
                        PumpIsControllingTransient = IsPumpControlling

                    Case 1, 2
                        PumpIsControllingTransient = False

                End Select

            Case 1, 2
                'Set control value for solver
                If Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then
                    ' For type 2, the target becomes a total mass flow and the multiplier is
                    ' recomputed with 1 as the last argument. Type 1 assigns nothing here, so the
                    ' scaling that follows acts on whatever ControlValueSolver already holds.
                    If ControlType = 2 Then
                        ControlValueSolver = ControlValue * UNITS.Convert_To_lbm_s(ControlUnits) * NumberParallelPumps
                        SlurryFlowMultiplier = PIPEMod.GetSlurryFlowMultiplier(ParentJctIndex, JctObj(ParentJctIndex).PipeIndex(1), SlurryFlowType, 1)
                    ElseIf ControlType = 1 Then
                    End If

                    ControlValueSolver = ControlValueSolver * SlurryFlowMultiplier

                End If

                Select Case JctObj(ParentJctIndex).SpecialCondition

                    Case 0
                        ' Flow control always controls the transient when SpecialCondition is 0.
                        ' For the pressure controls above, IsPumpControlling decides instead.
                        PumpIsControllingTransient = True

                    Case 1, 2
                        PumpIsControllingTransient = False

                End Select

            Case 5, 6
                If Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then
                    If ControlType = 5 Then
                        PipeIndex = JctObj(ParentJctIndex).PipeIndex(1)
                        ControlValueSolver = ControlValue * UNITS.Convert_To_Feet(ControlUnits)
                        PressureDatum = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)

                    ElseIf ControlType = 6 Then
                        PressureDatum = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)
                        ControlValueSolver = UNITS.ConvertPressure(ControlValue, ControlUnits, "", PressureDatum)

                    End If
                End If
                Select Case JctObj(ParentJctIndex).SpecialCondition

                    Case 0
                        PumpIsControllingTransient = IsPumpControlling

                    Case 1, 2
                        PumpIsControllingTransient = False

                End Select

        End Select

        'Ignore user-specified pump startup increment for transient analysis
        StartIndex = 0

    End Sub

    ''' <summary>
    ''' Prepares a pump for a solver run. It sets the parent junction's reference density, refreshes
    ''' the control settings, resets every solver variable, decides whether the transient data vary,
    ''' marks the check valve state, and adjusts the solver bounds when GSC drives the speed.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        Dim LocalIndex As Integer
        Dim tempUpper As Single
        Dim tempLower As Single
        Dim tempJunction As CJctCommon

        ' Set Reference Density to be used in solver
        If ParentJctIndex > 0 Then

            tempJunction = JctObj(ParentJctIndex)

            ' -1 marks that no density correction applies. It is also used when the user-specified
            ' density has no units.
            Select Case RefDensityType
                Case refdensityEnum.NoCorrection
                    tempJunction.CurveRefDensitySolver = -1.0F
                Case refdensityEnum.WaterAtSTP
                    tempJunction.CurveRefDensitySolver = 62.375F
                Case refdensityEnum.UserSpecified
                    If UnitsExist(RefDensityUserUnits) Then
                        tempJunction.CurveRefDensitySolver = RefDensityUserValue * UNITS.Convert_To_lbm_ft3(RefDensityUserUnits)
                    Else
                        tempJunction.CurveRefDensitySolver = -1.0F
                    End If
            End Select

            tempJunction = Nothing

        End If

        ' Control settings are updated before InitializeSolverVariables(True), which then resets
        ' the speed and impeller values from the input.
        UpdateControlSettings()

        InitializeSolverVariables(True)

        ' Only for an XTS transient run: any transient special condition of 1 or more means no
        ' transient data are used; otherwise the first data set decides.
        If SolverType = analysisTypeEnum.analysisTypeTransientXTS Then

            'Determine if transient data varies

            If TransientSpecialCondition >= 1 Then
                TransientExists = False
            Else
                TransientExists = mvarTransientData(0).YDataVaries(1)
            End If

        End If

        'Determine if Check Valve is Closed
        If Not (JctObj(ParentJctIndex).GetJctState() = GlobalMod.jctstatusEnum.jctstatusOpen) Then
            IntegralCheckValveClosed = True
        Else
            IntegralCheckValveClosed = False
        End If

        If PumpType = 0 Then
        End If

        ' Applies only when GSC is in use and the junction's speed is a GSC variable (type 4).
        ' Input bounds below the flag-0 threshold make the matching solver bound take the flag-3
        ' value.
        If ParentJctIndex > 0 And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then 'Check if pump speed is GSC controlled

            If JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then
                LocalIndex = GSCManager.GetVarIndexForJunction(JctObj(ParentJctIndex).Number, 4)
                With GSCManager.VariableObj(LocalIndex)
                    tempLower = .BoundLower
                    tempUpper = .BoundUpper
                    If tempLower < COMMON.GetSpecialOutputFlags(3, False) Then
                        tempLower = 0.0
                    End If
                    If tempUpper < COMMON.GetSpecialOutputFlags(3, False) Then
                        tempUpper = 0.0
                    End If

                    Select Case ControlType
                        Case 3, 5
                        'Do nothing for these cases
                        Case 1, 2
                    End Select

                    If .BoundLower < COMMON.GetSpecialOutputFlags(0, False) Then
                        .BoundLowerSolver = COMMON.GetSpecialOutputFlags(3, False)
                    End If
                    If .BoundUpper < COMMON.GetSpecialOutputFlags(0, False) Then
                        .BoundUpperSolver = COMMON.GetSpecialOutputFlags(3, False)
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts a solver value into user units. The result is the converted number, while
    ''' SolverValue receives the raw solver value and ReturnUnits the unit name. When no branch
    ''' assigns a result, the function returns 0; for example, XTS with no transient data, control
    ''' types 3 and 5, or pump type 5 all return 0.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0.0F) As Single

        ReturnUnits = ""

        Select Case solverValueType
            Case GlobalMod.solverValueTypeEnum.solverValueTypeXTS
                ' Branches are tested in order. An uncontrolled speed pump reports speed as a
                ' percent, so 0.85 becomes 85. Controlled pumps report their control quantity,
                ' while pump types 1 to 4 report volumetric flow, mass flow, head rise or pressure
                ' rise in DesignFlowHeadUnits.
                If TransientExists Then
                    If PumpType = 0 And ControlType = 0 Then
                        SolverValue = SpeedSolver
                        GetSolverValueInUserUnits = SpeedSolver * 100.0F
                        ReturnUnits = "Percent"

                    ElseIf PumpType = 0 And ControlType > 0 Then
                        ReturnUnits = ControlUnits
                        Select Case ControlType
                            Case 1
                                'SolverValue is defined as volumetric rate
                                SolverValue = CType(PumpFlowSolver / getDensity(0), Single)
                                GetSolverValueInUserUnits = SolverValue * UNITS.Convert_From_CFS(ControlUnits)
                            Case 2
                                'SolverValue is defined as mass rate
                                SolverValue = CType(PumpFlowSolver, Single)
                                GetSolverValueInUserUnits = SolverValue * UNITS.Convert_from_lbm_s(ControlUnits)
                            Case 3
                            Case 4
                                'SolverValue is defined as pressure
                                SolverValue = CType(DischargePressureSolver, Single)
                                ' Discharge pressure uses ambient at the outlet elevation and
                                ' suction pressure ambient at the inlet elevation, so gauge units
                                ' convert correctly.
                                GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", ControlUnits, SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(2), 0))
                            Case 5
                            Case 6
                                'SolverValue is suction pressure
                                SolverValue = CType(SuctionPressureSolver, Single)
                                GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", ControlUnits, SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0))
                        End Select

                    ElseIf PumpType = 1 Then
                        'SolverValue is defined as volumetric pump flow
                        SolverValue = CType(PumpFlowSolver / getDensity(0), Single)
                        GetSolverValueInUserUnits = SolverValue * UNITS.Convert_From_CFS(DesignFlowHeadUnits)
                        ReturnUnits = DesignFlowHeadUnits

                    ElseIf PumpType = 2 Then
                        SolverValue = CType(PumpFlowSolver, Single)
                        GetSolverValueInUserUnits = SolverValue * UNITS.Convert_from_lbm_s(DesignFlowHeadUnits)
                        ReturnUnits = DesignFlowHeadUnits

                    ElseIf PumpType = 3 Then
                        'SolverValue is Head Rise
                        SolverValue = CType(HeadRiseSolver, Single)
                        GetSolverValueInUserUnits = SolverValue * UNITS.Convert_From_Feet(DesignFlowHeadUnits)
                        ReturnUnits = DesignFlowHeadUnits

                    ElseIf PumpType = 4 Then
                        'SolverValue is pressure rise
                        SolverValue = CType(PressureRiseSolver, Single)
                        ' Passes -1 as the ambient pressure for the pressure rise, unlike the
                        ' discharge and suction conversions.
                        GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", DesignFlowHeadUnits, -1.0F)
                        ReturnUnits = DesignFlowHeadUnits

                    ElseIf PumpType = 5 Then
                        SolverValue = CType(PressureRiseSolver, Single)
                    End If
                End If

            ' GSCParameter selects the quantity: 0 for speed, 1 for flow, 2 for head rise, 5 for
            ' pressure rise and 4 for the control value. Volumetric flow here divides by
            ' getDensity(1), not getDensity(0).
            Case GlobalMod.solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter 'variable type

                    Case 0
                        SolverValue = SpeedSolver
                        GetSolverValueInUserUnits = SpeedSolver * 100.0F
                        ReturnUnits = "Percent"

                    Case 1
                        If PumpType = 1 Then
                            'SolverValue is defined as volumetric pump flow
                            SolverValue = CType(PumpFlowSolver / getDensity(1), Single)
                            GetSolverValueInUserUnits = SolverValue * UNITS.Convert_From_CFS(DesignFlowHeadUnits)
                        ElseIf PumpType = 2 Then
                            'SolverValue is defined as mass rate
                            SolverValue = CType(PumpFlowSolver, Single)
                            GetSolverValueInUserUnits = SolverValue * UNITS.Convert_from_lbm_s(DesignFlowHeadUnits)
                        End If
                        ReturnUnits = DesignFlowHeadUnits

                    Case 2
                        'SolverValue is defined as head rise
                        SolverValue = CType(HeadRiseSolver, Single)
                        GetSolverValueInUserUnits = SolverValue * UNITS.Convert_From_Feet(DesignFlowHeadUnits)
                        ReturnUnits = DesignFlowHeadUnits

                    Case 5
                        'SolverValue is defined as pressure rise
                        SolverValue = CType(PressureRiseSolver, Single)
                        GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", DesignFlowHeadUnits, -1.0F)
                        ReturnUnits = DesignFlowHeadUnits

                    Case 4
                        'pump control
                        ReturnUnits = ControlUnits
                        Select Case ControlType
                            Case 1
                                'control flow volume
                                SolverValue = CompressorControlFlowVol
                                GetSolverValueInUserUnits = SolverValue * UNITS.Convert_From_CFS(ControlUnits)
                            Case 2
                                'control flow mass
                                SolverValue = CType(PumpFlowSolver, Single)
                                GetSolverValueInUserUnits = SolverValue * UNITS.Convert_from_lbm_s(ControlUnits)
                            Case 4
                                SolverValue = CType(DischargePressureSolver, Single)
                                GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", ControlUnits, SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(2), 0))
                            Case 6
                                SolverValue = CType(SuctionPressureSolver, Single)
                                GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", ControlUnits, SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0))
                        End Select

                End Select

        End Select

    End Function

    ''' <summary>
    ''' Works out the best efficiency point of configuration ConfigIndex: the flow of highest
    ''' efficiency on its polynomial efficiency curve between MinFlow and MaxFlow (MaxFlow 0 or
    ''' less: the end of the curve, MaxGraphX). A Density of -1 (not known) always recomputes it;
    ''' a known one recomputes it only when it differs from the density of the last calculation.
    ''' For the current configuration the pump's BEP flow, head and maximum efficiency follow.
    ''' </summary>
    Public Sub UpdateBEP(ByVal ConfigIndex As Integer, ByVal MinFlow As Single, ByVal Density As Single, ByVal MaxFlow As Single)
        ' The search samples NumSteps+1 flows evenly spaced from MinFlow to MaxFlow. For example,
        ' 0 to 20 gives steps of 0.02.
        Const NumSteps As Integer = 1000
        Dim Flow As Double
        Dim Eff As Double
        Dim BestFlow As Double
        Dim BestEff As Double
        Dim i As Integer
        Dim j As Integer

        If ConfigIndex < 1 Or ConfigIndex > mvarNumConfigs Then Exit Sub

        With mvarPumpConfig(ConfigIndex)
            ' A cached result is reused only for the same known density and a positive BEPCalc.
            If Density < 0 Or Density <> .LastBEPDensity Or .BEPCalc <= 0 Then
                .BEPCalc = 0
                If MaxFlow <= 0 Then MaxFlow = .MaxGraphX
                If MinFlow < 0 Then MinFlow = 0
                If .EfficiencyDataExists And .EffCurveFitType = 1 And .NumEffCurveFitConsts > 0 And MaxFlow > MinFlow Then
                    ' Starting at Double.MinValue ensures the first sample is always taken. The
                    ' strict > keeps the lower flow on ties. For example, efficiency 10+8Q-0.4Q^2
                    ' over 0..20 peaks at i=500, giving Q=10 and 50.
                    BestEff = Double.MinValue
                    For i = 0 To NumSteps
                        Flow = MinFlow + (MaxFlow - MinFlow) * i / NumSteps
                        Eff = 0
                        For j = 0 To .NumEffCurveFitConsts - 1
                            Eff = Eff + .EffCurveFitConstant(j) * Flow ^ j
                        Next j
                        If Eff > BestEff Then
                            BestEff = Eff
                            BestFlow = Flow
                        End If
                    Next i
                    ' Without a type-1 efficiency curve, or with MaxFlow not above MinFlow,
                    ' BEPCalc stays 0. The density is still recorded below, so the same density
                    ' will not retry unless BEPCalc is not positive.
                    .BEPCalc = CSng(BestFlow)
                End If
                .LastBEPDensity = Density
            End If

            ' The pump-level values are refreshed only for the current configuration. A BEPCalc of
            ' 0 leaves the flow, efficiency and head all at 0.
            If ConfigIndex = CurrentConfig Then
                mvarBEP_Flow = .BEPCalc
                mvarMaxEfficiency = 0
                mvarBEP_DH = 0
                If .BEPCalc > 0 Then
                    Flow = .BEPCalc
                    For j = 0 To .NumEffCurveFitConsts - 1
                        mvarMaxEfficiency = mvarMaxEfficiency + .EffCurveFitConstant(j) * Flow ^ j
                    Next j
                    ' Without a positive density, CalcHeadRise falls back to its default density.
                    If Density > 0 Then
                        mvarBEP_DH = CalcHeadRise(ConfigIndex, Flow, Density)
                    Else
                        mvarBEP_DH = CalcHeadRise(ConfigIndex, Flow)
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the solver's speed and impeller values from the pump's input: speed as a fraction of
    ''' the curve's speed, impeller ratio or size by the impeller variation type. With ResetAll
    ''' False, values already set (by the goal seek or the optimizer) are kept.
    ''' </summary>
    Public Sub InitializeSolverVariables(ByVal ResetAll As Boolean)
        ' A non-positive solver value is treated as not set, so it is reset even when ResetAll is
        ' False.
        If ResetAll Or SpeedSolver <= 0 Then
            SpeedSolver = GetSpeedRatio()
            LastSpeed = SpeedSolver
        End If
        If ResetAll Or ImpellerRatioSolver <= 0 Then
            ' ImpellerVariationType 1 uses the impeller ratio and 2 uses the impeller size; the
            ' quantity that is not in use is held at 0.
            If ImpellerVariationType = 1 Then
                ImpellerRatioSolver = ImpellerRatio
            Else
                ImpellerRatioSolver = 0
            End If
        End If
        If ResetAll Or ImpellerSizeSolver <= 0 Then
            If ImpellerVariationType = 2 Then
                ImpellerSizeSolver = ImpellerSize
            Else
                ImpellerSizeSolver = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' The power (Btu/s) one pump takes at mass flow Flowrate (lbm/s) on configuration
    ''' LocalConfig at the curve's speed, from the solver copies of the curves: the rise of the
    ''' head curve (feet of fluid, or psid for a pressure curve) times the flow, over the
    ''' efficiency of the efficiency curve (a percent when above 1; the nominal efficiency when
    ''' there is no curve). IncludeDriveLosses also takes the motor's and the drive's efficiency
    ''' into account.
    ''' </summary>
    Public Function CalcPowerSolverUnits(ByVal LocalConfig As Integer, ByVal Flowrate As Double, ByVal IncludeDriveLosses As Boolean) As Double
        Dim Density As Double
        Dim CurveFlow As Double
        Dim Rise As Double
        Dim Eff As Double
        Dim Power As Double
        Dim DriveEff As Double
        Dim i As Integer

        ' An out-of-range configuration or a non-positive density returns 0.
        If LocalConfig < 1 Or LocalConfig > mvarNumConfigs Then Return 0
        Density = getDensity(0)
        If Density <= 0 Then Return 0

        ' Flow type 0 curves are in volumetric flow (ft3/s), the others in mass flow.
        If FlowType = 0 Then CurveFlow = Flowrate / Density Else CurveFlow = Flowrate

        With mvarPumpConfig(LocalConfig)
            For i = 0 To .NumCurveFitConsts - 1
                ' Rise and Eff start at 0 from their declarations. For example, 62.375 lbm/s at
                ' density 62.375 gives 1 ft3/s for a type-0 flow curve. With a 100 ft rise and an
                ' efficiency of 0.75, the power is 6237.5/0.75/778.169, about 10.69 Btu/s.
                Rise = Rise + .CurveFitConstantSolver(i) * CurveFlow ^ i
            Next i
            If .EfficiencyDataExists And .NumEffCurveFitConsts > 0 Then
                For i = 0 To .NumEffCurveFitConsts - 1
                    Eff = Eff + .EffCurveFitConstantSolver(i) * CurveFlow ^ i
                Next i
                ' Efficiencies above 1 are read as percent, so 75 becomes 0.75.
                If Eff > 1 Then Eff = Eff / 100.0#
            End If
        End With
        ' Falls back to the nominal efficiency and then to 1, so the division below never uses
        ' zero or a negative value.
        If Eff <= 0 Then Eff = mvarNominalEfficiencyDecimal
        If Eff <= 0 Then Eff = 1

        ' ft*lbf/s: mass flow times head, or volumetric flow times the pressure rise in lbf/ft2.
        If PressureType = 1 Then
            Power = (Flowrate / Density) * Rise * 144.0#
        Else
            Power = Flowrate * Rise
        End If
        Power = Power / Eff / 778.169

        ' Motor efficiency is looked up at the shaft power, and VFD efficiency at the power
        ' already raised by the motor loss, so the order matters. A factor outside the range (0,
        ' 1] is ignored.
        If IncludeDriveLosses And Power > 0 Then
            DriveEff = CalcMotorEfficiency(Power)
            If DriveEff > 0 And DriveEff <= 1 Then Power = Power / DriveEff
            DriveEff = CalcVFDEfficiency(Power)
            If DriveEff > 0 And DriveEff <= 1 Then Power = Power / DriveEff
        End If
        Return Power
    End Function

    ''' <summary>
    ''' Interpolates motor efficiency from the MotorEfficiency table at the given power. Without a
    ''' table or X units, the flag-3 value is returned. The power is converted from Btu/s into the
    ''' table's X units with category 9. Results above the flag-0 threshold are read as percent and
    ''' divided by 100.
    ''' </summary>
    Friend Function CalcMotorEfficiency(ByRef PowerBtuPerSec As Double) As Double
        Dim MotorEfficiencyValue As Double
        Dim PowerArgument As Single
        Dim InterpolatedValue As Double
        If mvarMotorEfficiency Is Nothing OrElse (Not UnitsExist(MotorEfficiency.XUnits)) Then
            MotorEfficiencyValue = COMMON.GetSpecialOutputFlags(3, False)
        Else
            With MotorEfficiency
                PowerArgument = CType(PowerBtuPerSec * UNITS.GetConversionFactor(9, "Btu/s", .XUnits), Single)
                InterpolatedValue = .GetInterpolatedValue(PowerArgument, 1, False, False, 0)
                ' Check if data is specified in percent or fraction
                If InterpolatedValue > COMMON.GetSpecialOutputFlags(0, True) Then
                    MotorEfficiencyValue = InterpolatedValue / 100.0#
                Else
                    MotorEfficiencyValue = InterpolatedValue
                End If
            End With
        End If
        CalcMotorEfficiency = MotorEfficiencyValue
    End Function

    ''' <summary>
    ''' Appends the point (Time, Trans) to transient data set Index and discards AddXYData's result.
    ''' In EXE_Mode, an error such as an Index beyond the array's bounds, which are 0..1 after
    ''' construction, is skipped.
    ''' </summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
        If EXE_Mode Then On Error Resume Next

        Dim res As Integer
        With mvarTransientData(Index)
            res = .AddXYData(Time, Trans, 1, -2, False)
        End With
    End Sub
#End Region

End Class
