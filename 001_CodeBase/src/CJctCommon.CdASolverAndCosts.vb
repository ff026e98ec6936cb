Option Strict Off
Option Explicit On
Partial Friend Class CJctCommon

    ' Valve loss types (LossType) given as a flow coefficient: Cv is 0; a known CdA is a loss type
    ' no valve of this program has.
    Private Const valveLossTypeKnownCv As Integer = 0
    Private Const valveLossTypeKnownCdA As Integer = -2

    Public Function SpecialSymbolsExist() As Boolean

        Dim TransientConditions As Boolean

        SpecialSymbolsExist = False

        ' A junction without a positive index never shows symbols, whatever its conditions.
        If Me.JctIndex <= 0 Then Exit Function

        'Look for special conditions first
        If Me.SpecialCondition > 0 Then
            SpecialSymbolsExist = True
            Exit Function
        End If

        ' GSC goal and variable markers count only while GSC access is in Use mode.
        If Me.IsGSCGoal And (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) Then
            SpecialSymbolsExist = True
            Exit Function
        End If

        If Me.IsGSCVariable And (FORMMDI.gscAccess = gscAccessEnum.gscAccessUse) Then
            SpecialSymbolsExist = True
            Exit Function
        End If

        ' Transient data counts only for the XTS and WH transient analysis types. Anything else
        ' falls through to False.
        TransientConditions = Me.TransientDataExists

        If TransientConditions And ((FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Or (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH)) Then
            SpecialSymbolsExist = True
            Exit Function
        End If

    End Function


    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

        ' The call goes late-bound to the internal type object, and ClearMessagesFlag is not
        ' passed on.
        mvarInternalType.SetupTransientData()

    End Sub


    Public Sub ResetContinousConstraintStatus(ByRef MaxParams As Integer)

        ' Even with no constraints or no parameters the array is sized (1, 1) rather than left
        ' Nothing, so indexed reads still find an array. A parameter count of 0 marks that case.
        ' ReDim bounds are inclusive, so (N, M) gives N+1 by M+1 slots.
        If mvarInternalType.JctHasConstraints Then
            If mvarInternalType.NumConstraints = 0 Or MaxParams = 0 Then
                ReDim mvarContinousConstraintStatus(1, 1)
                mvarMaxNumConstParams = 0
            Else
                ReDim mvarContinousConstraintStatus(mvarInternalType.NumConstraints, MaxParams)
                mvarMaxNumConstParams = MaxParams
            End If
        Else
            ReDim mvarContinousConstraintStatus(1, 1)
            mvarMaxNumConstParams = 0
        End If

    End Sub
    'Returns solver CdA value for this junction flow solution
    Public Property CdASolver(Optional ByVal CalcCdA As Boolean = False) As Double
        Get
            Dim ReturnCd_A, CdA_Solver, k, RefStagDens, StagSonicFunction As Double
            Dim ReturnDefined As Boolean
            Dim PipeLegNumber, StagLegNumber As Integer
            Dim SolverXt As Double
            Dim OutputRho As Single
            ' These locals share names with the public output fields, so inside this getter the
            ' junction's own stagnation values can only be reached through Me.
            Dim OutputPressureStag As Double
            Dim OutputTemperatureStag As Double
            Dim OutputPressureStatic As Double
            Dim OutputTemperatureStatic As Double
            Dim OutputZ As Double
            Dim EnglishMetricRatio As Double

            ' With CalcCdA False the stored value is returned unchanged. CdASolverExists reads it
            ' this way. Only a True call recomputes the value from the current pipe outputs.
            If CalcCdA = False Then  'Just return what has been stored
                CdASolver = mvarCdASolver
                Exit Property
            End If

            ReturnDefined = False

            ' Only valves, check valves and relief valves whose loss is given as a known CdA or Cv
            ' get a recomputed value. Every other junction type or loss type falls back to the
            ' stored solver value.
            If Me.JctType = JunctionTypeEnum.VALVE Then
                If Me.JValve.LossType = valveLossTypeKnownCdA Then
                    ReturnDefined = True
                    ReturnCd_A = Me.JValve.LossValue(diaChangeEnum.diaInput)
                    ReturnCd_A = ReturnCd_A * JValve.LossMultiplierValue
                    SolverXt = Me.JValve.XtSolver
                ElseIf Me.JValve.LossType = valveLossTypeKnownCv Then
                    ReturnDefined = True
                    ReturnCd_A = Me.JValve.LossValue(diaChangeEnum.diaInput)
                    ReturnCd_A = ReturnCd_A * JValve.LossMultiplierValue
                    ' The loss multiplier is applied before Kv_To_Cv, so it scales the input value
                    ' rather than the converted one.
                    ReturnCd_A = Kv_To_Cv(ReturnCd_A)
                    SolverXt = Me.JValve.XtSolver
                Else
                    ReturnDefined = False
                End If
            ElseIf Me.JctType = JunctionTypeEnum.CHECK_VALVE Then
                If Me.JCheckValve.LossType = valveLossTypeKnownCdA Then
                    ReturnDefined = True
                    ReturnCd_A = Me.JCheckValve.LossValue(diaChangeEnum.diaInput)
                    ReturnCd_A = ReturnCd_A * JCheckValve.LossMultiplierValue
                    SolverXt = Me.JCheckValve.XtSolver
                ElseIf Me.JCheckValve.LossType = valveLossTypeKnownCv Then
                    ReturnDefined = True
                    ReturnCd_A = Me.JCheckValve.LossValue(diaChangeEnum.diaInput)
                    ReturnCd_A = ReturnCd_A * JCheckValve.LossMultiplierValue
                    ReturnCd_A = Kv_To_Cv(ReturnCd_A)
                    SolverXt = Me.JCheckValve.XtSolver
                Else
                    ReturnDefined = False
                End If
            ElseIf Me.JctType = JunctionTypeEnum.RELIEF_VALVE Then
                If Me.JReliefValve.LossType = valveLossTypeKnownCdA Then
                    ReturnDefined = True
                    ReturnCd_A = Me.JReliefValve.LossValue(diaChangeEnum.diaInput)
                    ReturnCd_A = ReturnCd_A * JReliefValve.LossMultiplierValue
                    SolverXt = Me.JReliefValve.XtSolver
                ElseIf Me.JReliefValve.LossType = valveLossTypeKnownCv Then
                    ReturnDefined = True
                    ReturnCd_A = Me.JReliefValve.LossValue(diaChangeEnum.diaInput)
                    ReturnCd_A = ReturnCd_A * JReliefValve.LossMultiplierValue
                    ReturnCd_A = Kv_To_Cv(ReturnCd_A)
                    SolverXt = Me.JReliefValve.XtSolver
                Else
                    ReturnDefined = False
                End If
            End If

            If ReturnDefined = False Then
                ReturnCd_A = Me.mvarCdASolver
            Else
                With PipeObj(Me.PipeIndex(1))
                    'make sure that there is flow going into this junction for this pipe
                    If .OutputFlowPipe >= 0 Or Me.NumberOfPipes = 2 Then
                        If .OutputFlowPipe >= 0 Then
                            PipeLegNumber = Me.PipeIndex(1)
                            StagLegNumber = 2
                        Else
                            PipeLegNumber = Me.PipeIndex(2)
                            StagLegNumber = 1
                        End If
                        With PipeObj(PipeLegNumber)
                            OutputPressureStag = .OutputPressureStag(StagLegNumber)
                            OutputTemperatureStag = .OutputTemperatureStag(StagLegNumber)
                            RefStagDens = .OutputGamma(StagLegNumber)
                            OutputPressureStatic = .OutputPressureStatic(StagLegNumber)
                            OutputTemperatureStatic = .OutputTemperatureStatic(StagLegNumber)
                            OutputRho = .OutputRhoStatic(StagLegNumber)
                            OutputZ = .OutputZ(StagLegNumber)
                        End With
                    Else
                        'No flow into this junction calculated as a straight pipe (First choose first leg as starting leg since no flow)
                        PipeLegNumber = Me.PipeIndex(1)
                        StagLegNumber = 2
                        OutputPressureStag = Me.OutputPressureStag
                        OutputTemperatureStag = Me.OutputTemperatureStag
                        OutputPressureStatic = OutputPressureStag
                        OutputTemperatureStatic = OutputTemperatureStag
                        With PipeObj(PipeLegNumber)
                            RefStagDens = .OutputGamma(StagLegNumber)
                            OutputRho = .OutputRhoStatic(StagLegNumber)
                            OutputZ = .OutputZ(StagLegNumber)
                        End With
                        OutputRho = rho(PipeLegNumber, OutputPressureStatic, OutputTemperatureStatic, Me.OutputRg, OutputZ) 'Note: OutputPressureStatic = OutputPressureStag, OutputTemperatureStatic = OutputTemperatureStag
                    End If

                    k = RefStagDens / 1.4
                    ' The choked gas flow of the valve, W = N6 Cv Y (Fk xT p1 rho1)^0.5 with Y 0.667,
                    ' in lbm/h from psia and lbm/ft3 for N6 63.3, gives the CdA as W T0^0.5 / (P0
                    ' times the sonic function); 144 turns that psia into lbf/ft2, so the CdA is in
                    ' ft2 like the stored value.
                    EnglishMetricRatio = 63.3 / 144.0#
                    StagSonicFunction = MachFunction(1.0#, RefStagDens, OutputZ, Me.OutputRg)
                    ' Abs keeps the square root defined for a negative stored temperature. A zero
                    ' pressure or sonic function here gives infinity or NaN rather than an error,
                    ' because these are Doubles.
                    CdA_Solver = Sqrt(Math.Abs(OutputTemperatureStag)) / StagSonicFunction
                    CdA_Solver = CdA_Solver / OutputPressureStag
                    CdA_Solver = CdA_Solver * ReturnCd_A * 0.667 * EnglishMetricRatio
                    ReturnCd_A = CdA_Solver * Sqrt(k * SolverXt * OutputPressureStatic * OutputRho) / 3600.0#
                End With
            End If

            CdASolver = ReturnCd_A

        End Get

        Set(ByVal Value As Double)

        End Set
    End Property
    'Returns defined
    Public Function IsGSCVariableTypeUsed(ByRef GSCVarType As Integer) As Boolean
        'DESCRIPTION:   Returns True if the input GSC value type is "defined" in the GSCManager object
        '               Otherwise returns False
        '
        Dim J As Integer
        Dim ThisObj As CgscVariable

        IsGSCVariableTypeUsed = False
        For J = 1 To GSCManager.NumVariables
            ThisObj = GSCManager.VariableObj(J)
            If ThisObj.Apply = True Then
                ' Matching uses the junction number shown to the user, not its internal index,
                ' together with the junction type. Only variables with Apply set count.
                If ThisObj.ObjectType = Me.JctType And ThisObj.ObjectTag = Me.mvarNumber Then
                    If ThisObj.ParameterType = GSCVarType Then
                        IsGSCVariableTypeUsed = True
                        Exit For
                    End If
                End If
            End If
        Next J

    End Function
    'Stores solver CdA value for this junction flow solution
    Public Sub CdASolverSet(ByVal CdAValue As Double)

        mvarCdASolver = CdAValue

    End Sub
    'Returns True if a CdA or Cv value was returned from the solver or if a CdA/ Cv value is
    'is stored for this junction
    Public Function CdASolverExists() As Boolean

        Dim JctAllowsInputData As Boolean

        If Me.JctType = JunctionTypeEnum.VALVE Then
            If Me.JValve.LossType = valveLossTypeKnownCdA Or Me.JValve.LossType = valveLossTypeKnownCv Then
                JctAllowsInputData = True
            Else
                JctAllowsInputData = False
            End If
        ElseIf Me.JctType = JunctionTypeEnum.CHECK_VALVE Then
            If Me.JCheckValve.LossType = valveLossTypeKnownCdA Or Me.JCheckValve.LossType = valveLossTypeKnownCv Then
                JctAllowsInputData = True
            Else
                JctAllowsInputData = False
            End If
        ElseIf Me.JctType = JunctionTypeEnum.RELIEF_VALVE Then
            If Me.JReliefValve.LossType = valveLossTypeKnownCdA Or Me.JReliefValve.LossType = valveLossTypeKnownCv Then
                JctAllowsInputData = True
            Else
                JctAllowsInputData = False
            End If
        End If

        ' Non-valve types leave JctAllowsInputData at its default False, so they depend only on a
        ' positive stored CdASolver value.
        If JctAllowsInputData = True Then
            CdASolverExists = True
        Else
            If Me.CdASolver > 0 Then
                CdASolverExists = True
            Else
                CdASolverExists = False
            End If
        End If

    End Function
    'Adds information about a discrete cost item to this junction
    Public Sub AddDiscreteCostInfo(ByRef DCType As Integer, ByRef DCAmount As Double, ByRef DCSize As Double, ByRef DCDBDesc As String, ByRef DCTable As String)
        '********************************************************************
        ' Comments:Adds information about a discrete cost item to this junction
        '
        'Parameters:
        ' Inputs: DCType - Discrete cost type
        '         DCAmount - Cost for the discrete item
        '         DCSize - Size for which the discrete cost amount is representative
        '         DCDBDesc - Database description associated with DCAmount
        '         DCTable - Type of table (compressor, pump, etc...) from which DCAmount was taken

        'Revision History
        '
        '   10/03/06 Created
        '********************************************************************

        If EXE_Mode Then On Error Resume Next

        ' The five discrete-cost arrays are parallel and 1-based. Each add grows every one by a
        ' single slot through a full copy, and a repeated type is stored again rather than merged.
        NumDiscreteCostInfo = NumDiscreteCostInfo + 1
        ReDim Preserve mvarDiscreteCostType(NumDiscreteCostInfo)
        ReDim Preserve mvarDiscreteCostAmount(NumDiscreteCostInfo)
        ReDim Preserve mvarDiscreteCostSize(NumDiscreteCostInfo)
        ReDim Preserve mvarDiscreteCostDBDesc(NumDiscreteCostInfo)
        ReDim Preserve mvarDiscreteCostTable(NumDiscreteCostInfo)
        mvarDiscreteCostType(NumDiscreteCostInfo) = DCType
        mvarDiscreteCostAmount(NumDiscreteCostInfo) = DCAmount
        mvarDiscreteCostSize(NumDiscreteCostInfo) = DCSize
        mvarDiscreteCostDBDesc(NumDiscreteCostInfo) = DCDBDesc
        mvarDiscreteCostTable(NumDiscreteCostInfo) = DCTable

    End Sub
    'Adds an index flagging this junction as having a K-Base Cost to the collection of K-Base Cost junctions
    Public Sub AddKBaseCostIndex(ByRef vdata As Integer)

        ' Indices are appended with no duplicate check, into a 1-based array.
        mvarNumKBaseCosts = mvarNumKBaseCosts + 1
        ReDim Preserve mvarKBaseCostIndex(mvarNumKBaseCosts)
        mvarKBaseCostIndex(mvarNumKBaseCosts) = vdata

    End Sub
    'Removes all discrete cost info from this junction
    Public Sub ClearDiscreteCostInfo()
        '********************************************************************
        ' Comments: Removes all junction discrete cost data
        '
        'Revision History
        '
        '   10/03/06 Created
        '********************************************************************
        If Me.NumDiscreteCostInfo = 0 Then Exit Sub

        Me.NumDiscreteCostInfo = 0

        ' Erase leaves the arrays Nothing. A later add still works, because ReDim Preserve accepts
        ' a Nothing array.
        Erase mvarDiscreteCostType
        Erase mvarDiscreteCostAmount
        Erase mvarDiscreteCostSize
        Erase mvarDiscreteCostDBDesc
        Erase mvarDiscreteCostTable

    End Sub
    'Adds the Leg number of a leg connected to this junction
    Public Sub AddLegToJct(ByRef LegIndex As Integer, Optional ByRef ClearAllLegs As Boolean = False)
        '********************************************************************
        ' Comments: Adds the Leg number of a leg connected to this junction
        '
        'Revision History
        '
        '   02/27/07 Created
        '********************************************************************
        If EXE_Mode Then On Error Resume Next

        ' Clearing also resets the closed-leg count and leg membership, and sets the position to
        ' -1 (start of leg). ReDim leaves both remaining slots at 0.
        If ClearAllLegs Then

            Me.mvarNumLegsAtJct = 0
            Me.NumClosedLegsAtJct = 0
            ReDim Me.mvarLegsAtJct(1)
            Me.JctInWhichLeg = 0
            Me.LegPositionIndex = -1

        Else    'add the leg index to the ending of the leg array

            ' Leg arrays are 1-based and slot 0 is never written. Each call without ClearAllLegs
            ' appends, with no check for a leg already listed.
            mvarNumLegsAtJct = mvarNumLegsAtJct + 1
            ReDim Preserve mvarLegsAtJct(mvarNumLegsAtJct)
            If mvarNumLegsAtJct = 2 Then

                ' When the second leg arrives while slot 1 holds a negative number and the new leg
                ' is positive, the positive leg goes to slot 1 and the negative one moves to slot
                ' 2.
                If mvarLegsAtJct(1) < 0 And LegIndex > 0 Then
                    'moving an internal element back into a valid leg and the leg is already in the array, swap the leg numbers
                    mvarLegsAtJct(2) = mvarLegsAtJct(1)
                    mvarLegsAtJct(1) = LegIndex
                Else
                    'adding a new leg into the array, add it into the end of the array (valid leg 2)
                    mvarLegsAtJct(mvarNumLegsAtJct) = LegIndex
                End If

            Else
                mvarLegsAtJct(mvarNumLegsAtJct) = LegIndex
            End If

        End If

    End Sub
    'Returns integer number corresponding for element state
    Public Function GetJctState() As jctstatusEnum
        '********************************************************************
        ' Comments:Returns integer value corresponding to element state for interior junction types
        '
        'Parameters:
        '
        'Revision History
        '
        '********************************************************************
        Dim iVal As Integer
        If EXE_Mode Then On Error Resume Next

        Select Case Me.JctType
            Case JunctionTypeEnum.VALVE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.CONTROL_VALVE
                iVal = mvarInternalType.ValveState

            Case JunctionTypeEnum.PUMP
                iVal = mvarInternalType.PumpState


            ' Types other than valves and pumps report state 0.
            Case Else
                iVal = 0

        End Select
        GetJctState = CType(iVal, jctstatusEnum)

    End Function
    'Returns the Max Cost Group name of the input max cost type
    Public Function GetMaxCostGroup(ByRef MaxCostGrpType As GlobalMod.optobjCostTypeEnum) As String
        '********************************************************************
        ' Comments: Returns the Max Cost Group name of the input max cost type
        '
        ' Parameters:
        '   Inputs:     MaxCostGrpType - Max cost group type for which the name will be returned
        '   Outputs:

        'Revision History
        '
        '   5/10/07 Parameters changed to re-defined cost enum values to account for valve replacement
        '*******************************************************************
        Dim I As Integer
        Dim ReturnStr As String

        ReturnStr = "None"

        ' The first group whose type matches wins. "None" is returned when nothing matches,
        ' including when no groups are defined.
        For I = 1 To Me.mvarNumMaxCostGps
            If Me.mvarMaxCostGroupType(I) = MaxCostGrpType Then
                ReturnStr = Me.mvarMaxCostGroupName(I)
                Exit For
            End If
        Next I

        GetMaxCostGroup = ReturnStr

    End Function

    Public Property OutputConc(ByVal FluidNumber As Integer) As Double
        Get

            ' An out-of-range fluid number reads as 0, and a write to it is ignored.
            If (FluidNumber > 0) And (FluidNumber <= mvarNumConcentrations) Then
                OutputConc = mvarOutputConc(FluidNumber)
            End If

        End Get
        Set(ByVal value As Double)

            If (FluidNumber > 0) And (FluidNumber <= mvarNumConcentrations) Then
                mvarOutputConc(FluidNumber) = value
            End If

        End Set
    End Property

    Public Property GetSavedConc(ByVal FluidNumber As Integer) As Double
        Get

            If (FluidNumber > 0) And (FluidNumber <= mvarNumConcentrations) Then
                GetSavedConc = mvarOutputConcSave(FluidNumber)
            End If

        End Get
        Set(ByVal Value As Double)

        End Set
    End Property

    Public Sub PutJctState(ByRef StateValue As jctstatusEnum)
        'This sub sets the Valve or Pump state to specific values
        If EXE_Mode Then On Error Resume Next

        ' Other junction types ignore the requested state without error.
        Select Case Me.JctType
            Case JunctionTypeEnum.VALVE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.CONTROL_VALVE
                mvarInternalType.ValveState = StateValue

            Case JunctionTypeEnum.PUMP
                mvarInternalType.PumpState = StateValue

        End Select

    End Sub

    Public Function NumberAndName(Optional ByRef ShowJ As Boolean = True, Optional ByRef NumSpaces As Integer = 1, Optional ByRef HideNameIfDefaultName As Boolean = False) As String
        'Return a string with the junction name and number, properly formatted
        Dim ReturnValue As String

        ReturnValue = ""
        If ShowJ Then ReturnValue = "J"

        'Default labeling names based on Jct Type but do not real portray the variable
        If HideNameIfDefaultName = False And Len(mvarName) > 0 Then
            'If the junction name length is >0, display the name
            ReturnValue = ReturnValue & ToSTR(mvarNumber) & Space(NumSpaces) & "(" & mvarName & ")"

        ElseIf mvarName = JunctionTypeText(Me.JctType) Or mvarName = "" Then
            'If the junction name is same as junction type name, do not display
            ReturnValue = ReturnValue & ToSTR(mvarNumber)

        Else
            'Display anyway
            ReturnValue = ReturnValue & ToSTR(mvarNumber) & Space(NumSpaces) & "(" & mvarName & ")"

        End If

        NumberAndName = ReturnValue

    End Function
    'Returns cost multiplier for the input cost type
    Public Function GetCostMult(ByRef CostMultType As GlobalMod.optobjCostTypeEnum) As Single
        'DESCRIPTION:   Returns cost multiplier for the input cost type
        Dim I As Integer
        Dim OutMult As Single
        Dim CostMultConversion As Single

        If mvarCostMultUnits = "Percent" Then
            CostMultConversion = 1.0E+2
        Else
            CostMultConversion = 1.0E+0
        End If

        ' A cost type with no entry gets the neutral multiplier: 100 when the units are "Percent",
        ' otherwise 1. Only the first matching entry is used.
        OutMult = CostMultConversion

        For I = 1 To mvarNumCostMults
            If mvarCostMultType(I) = CostMultType Then
                OutMult = mvarCostMultValue(I)
                Exit For
            End If
        Next I

        GetCostMult = OutMult

    End Function
    'Returns the elevation value in feet for the input pipe connected to the junction
    Public Function PipeElevationFeet(ByRef PipeTag As Integer) As Single
        Dim ConnectEnd As Integer

        If EXE_Mode Then On Error Resume Next

        ConnectEnd = Me.PipeConnectedAt(PipeTag)

        ' A zero connection end means the pipe is not on this junction, and the plain junction
        ' elevation is returned.
        If ConnectEnd = 0 Then
            'PipeNumber is invalid for this junction
            PipeElevationFeet = mvarJctElevation
            Exit Function
        End If

        Select Case Me.JctType
            ' For type 2 each pipe can enter at its own depth below the junction elevation, taken
            ' from the tank by connection end.
            Case 2
                'Allow for different heights
                PipeElevationFeet = mvarJctElevation - mvarTank.PipeDepth(ConnectEnd)

            ' These types add a per-end elevation delta converted to feet. When no delta units are
            ' set, the delta is ignored rather than taken as feet.
            Case 1, 4, 16, 24
                Dim Temp1 As Single
                'get the individual pipe elevation difference (End - start)->positive if end is higher than start, negative if start is higher
                With mvarInternalType
                    If UnitsExist(.ElevationDeltaUnits) Then
                        Temp1 = Convert_To_Feet(.ElevationDeltaUnits) * .ElevationDelta(ConnectEnd)
                    Else
                        Temp1 = 0.0#
                    End If
                End With


                'adjust the elevation by the pipe elevation difference
                PipeElevationFeet = mvarJctElevation + Temp1


            Case 7, 26, 27
                'Make the junction elevation feet
                PipeElevationFeet = mvarJctElevation


            ' A submerged pump reports the end-2 elevation for every connected pipe.
            Case JunctionTypeEnum.PUMP
                'See if the pump is submerged
                If JPump.SubmergedPump Then
                    PipeElevationFeet = JctElevation(2)
                Else
                    PipeElevationFeet = JctElevation(ConnectEnd)
                End If


            Case Else
                'Just use the input pipe's junction elevation
                PipeElevationFeet = JctElevation(ConnectEnd)

        End Select

    End Function
    'Reorders the junction pipe connections according to the PipeTagOrder array (Array contains the pipe numbers in the correct order for proper orientation
    'on the screen).
    Public Function ReorderPipes(ByRef NumPipeTagOrder As Integer, ByRef PipeTagOrder() As Integer) As Boolean
        'NumPipeTagOrder is the number of pipe tags in PipeTagOrder()

        'Returns True if successful, False otherwise
        Dim I, J As Integer
        Dim PipeCntr As Integer
        Dim PipeReIndexed As Boolean

        If EXE_Mode Then On Error Resume Next

        ' Unless the junction type is 7 or 27, the new order must list exactly as many tags as the
        ' junction has pipes. The early exit leaves the return value at its default of False.
        If Not NumPipeTagOrder = mvarNumberOfPipes And Not JctType = 7 And Not JctType = 27 Then Exit Function

        PipeReIndexed = True    'If the code stays at true then we don't have to do anything
        For I = 1 To NumPipeTagOrder
            'find the correct location for the tag in the input array
            J = 0
            For PipeCntr = 1 To mvarNumberOfPipes
                ' Tags are matched by absolute value, and a tag at the right position with the
                ' opposite sign still forces a rewrite. Example: stored {-3, 5} and order {5, -3}:
                ' tag 5 is found at position 2, not 1, so the arrays are rewritten.
                If Math.Abs(PipeTagOrder(I)) = Math.Abs(mvarPipeNumber(PipeCntr)) Then
                    J = PipeCntr
                    If Not I = PipeCntr Then
                        PipeReIndexed = False
                    Else
                        'Check the sign
                        If Not System.Math.Sign(PipeTagOrder(I)) = System.Math.Sign(mvarPipeNumber(PipeCntr)) Then
                            PipeReIndexed = False
                        End If
                    End If
                    Exit For
                End If
            Next PipeCntr
            ' For types 7 and 27 a zero tag is accepted as an empty slot and forces a rewrite. Any
            ' other tag not already on this junction rejects the whole order, with nothing
            ' changed.
            If J = 0 And (JctType = 7 Or JctType = 27) And PipeTagOrder(I) = 0 Then
                PipeReIndexed = False
            ElseIf J = 0 Then
                ReorderPipes = False
                Exit Function
            End If
        Next I

        ' When every tag already sits at its position with the same sign, nothing is written, yet
        ' True is still returned.
        If PipeReIndexed = False Then
            PipeCntr = 0

            For I = 1 To NumPipeTagOrder
                mvarPipeNumber(I) = PipeTagOrder(I)
                mvarPipeIndex(I) = PipeIndexFromTag(PipeTagOrder(I))
                ' The pipe count becomes the number of tags that resolve to a positive index, so
                ' zero or unresolved tags keep their slots but drop out of the count. Example:
                ' order {4, 0, 9}, with 4 and 9 resolving, gives a count of 2.
                If mvarPipeIndex(I) > 0 Then
                    PipeCntr = PipeCntr + 1
                End If
            Next I

            If Not mvarNumberOfPipes = PipeCntr Then
                mvarNumberOfPipes = PipeCntr
            End If

        End If


        'Successful
        ReorderPipes = True

    End Function
    'Resets the cost type amount arrays to the size passed to the subroutine.
    Public Sub ResetCostTypeAmounts(ByRef NumCostTypes As Integer)
        Dim CostTypeCntr As Integer

        If EXE_Mode Then On Error Resume Next

        ' ReDim discards all earlier amounts. mvarCostType entries stay 0, since the loop fills
        ' only amounts and descriptions. Each amount starts at whatever GetSpecialOutputFlags(3,
        ' False) returns.
        ReDim mvarCostTypeAmount(NumCostTypes)
        ReDim mvarCostType(NumCostTypes)
        ReDim mvarCostTypeDBDesc(NumCostTypes)
        mvarNumCostTypeAmounts = NumCostTypes
        For CostTypeCntr = 1 To NumCostTypes
            mvarCostTypeAmount(CostTypeCntr) = GetSpecialOutputFlags(3, False)
            mvarCostTypeDBDesc(CostTypeCntr) = ""
        Next CostTypeCntr

        ' Resetting cost amounts also wipes every discrete cost item.
        Call Me.ClearDiscreteCostInfo()

    End Sub
End Class
