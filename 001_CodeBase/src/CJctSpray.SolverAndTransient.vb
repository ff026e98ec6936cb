' Keeps a spray discharge junction's solver and transient data, and moves values between user
' inputs, the solver fields and the parent junction. SetupInitialSolverData has to run first: it
' fills SteadyCdA, CdASolver, SpargerHolesSolver and ExitPressureSolver, and for a time simulation
' it also sets TransientExists and LastCdA. TransientUpdate and SetupTransientData then read those
' fields at each step. Goal seek values go into the solver through TransferXTSAndGSCValuesToSolver
' and come back to the inputs through TransferSolverValuesToUser, which saves each replaced input
' so a later reset call can restore it. Setting RestrictedArea or its units recomputes
' RestrictedAreaSqFt and pushes it to the parent junction through UpdateLossFactor.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class CJctSpray

    ' Spray data a goal seek variable can set (GSCParameter; 0 is none).
    Private Enum GSCParamEnum
        ''' <summary>
        ''' The area value is scaled by LossValue into CdASolver, the hole count is clamped to at
        ''' least 1, and the header loss value goes straight to the parent junction's solver CdA.
        ''' </summary>
        GSC_AreaDiameterParameter = 1
        GSC_SprayHolesParameter = 2
        GSC_HeaderLossParameter = 3
    End Enum

    ''' <summary>
    ''' Setting the property also copies the value to the parent junction; any value of 1 or more
    ''' turns the transient off in SetupInitialSolverData.
    ''' </summary>
    Private mvarTransientSpecialCondition As Integer
    ''' <summary>
    ''' 0 means a CdA loss, and only that case is solved or updated in time here; 1 means a
    ''' sprinkler K, which is used only in checks and text.
    ''' </summary>
    Private mvarLossType As Integer
    ''' <summary>
    ''' Read and written only through the RestrictedArea property, whose setter keeps
    ''' RestrictedAreaSqFt and the parent junction's CdA in step with it.
    ''' </summary>
    Private mvarRestrictedArea As Single
    Private mvarRestrictedAreaUnits As String
    Public RestrictedAreaSqFt As Single 'restricted CdA in ft2, -1 when its units are unknown

    ' Values kept while a goal seek variable replaces the input (TransferXTSAndGSCValuesToSolver).
    Private mvarStoredFlowArea As Single
    ''' <summary>
    ''' Each stored value is written only by a non-reset call to TransferSolverValuesToUser, so a
    ''' reset call made before one restores the field's default of zero.
    ''' </summary>
    Private mvarStoredSpargerHoles As Integer
    Private mvarStoredRestrictedArea As Single

    ' Solver values
    Public SteadyCdA As Single 'steady CdA in ft2
    ''' <summary>
    ''' Set equal to SteadyCdA only when a time simulation is set up; nothing in this part changes
    ''' it afterwards.
    ''' </summary>
    Public LastCdA As Single 'CdA of the previous transient step
    ''' <summary>
    ''' Solver CdA in ft2. It starts at SteadyCdA and is then replaced by goal seek values or by
    ''' TransientUpdate at each step.
    ''' </summary>
    Public CdASolver As Single
    ''' <summary>
    ''' Every path in this part that sets it clamps it to at least 1, so GetSolverValueInUserUnits
    ''' can divide by it.
    ''' </summary>
    Public SpargerHolesSolver As Integer
    ''' <summary>
    ''' Exit pressure converted out of its user units. SetupTransientData adds it to the RSpray
    ''' term, or subtracts it from the junction pressure.
    ''' </summary>
    Public ExitPressureSolver As Single
    ''' <summary>
    ''' Signed flow through the spray. With one pipe its sign follows the sign of that pipe's
    ''' connection; with more pipes it follows the sign of the pressure drop to the exit.
    ''' </summary>
    Public ExitFlowrate As Single
    Public RSpray As Single 'resistance: pressure = RSpray * flow * |flow| + exit pressure
    ''' <summary>
    ''' Set only during time-simulation set-up, and only when table 0 varies and no transient
    ''' special condition is set.
    ''' </summary>
    Public TransientExists As Boolean

    ' Parameters a transient event can watch.
    Private Enum TransientEventParamEnum
        ''' <summary>
        ''' In GetTransientTextData the valve state and valve demand parameters print their operator
        ''' as a valve state, while every other listed parameter prints operator, value and units.
        ''' </summary>
        Event_Time = 0
        Event_JunctionPressure = 1
        Event_JunctionFillVolume = 2
        Event_JunctionSurfaceLevel = 3
        Event_JunctionInputFlow = 4
        Event_PipeOutFlowrate = 5
        Event_PipeInFlowrate = 6
        Event_PipeVelocity = 7
        Event_AbsoluteFlowDirectionReversal = 8
        Event_RelativeFlowDirectionReversal = 9
        Event_JunctionInputCoefficientOutput = 10
        Event_AbsolutePipeVelocity = 11
        Event_AbsolutePipeFlowrate = 12
        Event_PumpStateChange = 13
        Event_JunctionSpecialCondition = 14
        Event_PumpSpeed = 15
        Event_PumpHead = 16
        Event_PumpNPSHA = 17
        Event_Max_PumpSpeed = 18
        Event_Min_PumpSpeed = 19
        Event_JunctionSpecificVolume = 20
        Event_JunctionFlowrate = 21
        Event_JunctionDriveFlowrate = 22
        Event_JunctionBubbleFraction = 23
        Event_PipeStateChange = 24
        Event_JunctionExitPressure = 25
        Event_PumpCurveHeadMargin = 26
        Event_PumpCurveFlowMargin = 27
        Event_ValveState = 28
        Event_ValveDemand = 29
    End Enum

    ''' <summary>
    ''' Acts only for the all and goal seek value types; an XTS-only call or a GSCParameter of 0
    ''' changes nothing. The area case is the inverse of the area branch in
    ''' GetSolverValueInUserUnits: ValueToSet 0.5 with LossValue 0.8 gives CdASolver 0.4. The hole
    ''' count is converted from Single to Integer with banker's rounding under Option Strict Off, so
    ''' 2.5 becomes 2 and 0.4 becomes 0, which is then clamped to 1.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)

        If solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeAll Or solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case GSCParamEnum.GSC_AreaDiameterParameter
                    CdASolver = ValueToSet * LossValue
                Case GSCParamEnum.GSC_SprayHolesParameter
                    SpargerHolesSolver = ValueToSet
                    If SpargerHolesSolver < 1 Then SpargerHolesSolver = 1
                Case GSCParamEnum.GSC_HeaderLossParameter
                    ' The header loss value goes to the parent's solver CdA without changing
                    ' RestrictedArea; TransferSolverValuesToUser copies it back to the input
                    ' later.
                    GlobalMod.JctObj(ParentJctIndex).CdASolverSet(ValueToSet)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' A call without ResetFlag saves the current input and then overwrites it with the solver
    ''' value in user units. A later call with ResetFlag restores the saved input. The calls must
    ''' come in that order, or the reset writes back whatever was stored before.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)

        If solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeAll Or solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case GSCParamEnum.GSC_AreaDiameterParameter
                    If Not ResetFlag Then
                        mvarStoredFlowArea = FlowArea
                        FlowArea = GetSolverValueInUserUnits(GlobalMod.solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        FlowArea = mvarStoredFlowArea
                    End If
                Case GSCParamEnum.GSC_SprayHolesParameter
                    If Not ResetFlag Then
                        mvarStoredSpargerHoles = SpargerHoles
                        SpargerHoles = GetSolverValueInUserUnits(GlobalMod.solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        SpargerHoles = mvarStoredSpargerHoles
                    End If
                    ' The clamp runs after both the new value and the restored value, so
                    ' SpargerHoles is never left below 1 here.
                    If SpargerHoles < 1 Then SpargerHoles = 1
                Case GSCParamEnum.GSC_HeaderLossParameter
                    If Not ResetFlag Then
                        mvarStoredRestrictedArea = RestrictedArea
                        ' This assignment goes through the RestrictedArea setter, which recomputes
                        ' RestrictedAreaSqFt and pushes it back to the parent junction's CdA.
                        RestrictedArea = GetSolverValueInUserUnits(GlobalMod.solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        RestrictedArea = mvarStoredRestrictedArea
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds a text report of the transient tables and returns an empty string when neither table
    ''' 0 nor table 1 varies. Time data (0) and single-event data (1) list only table 0. Cyclic (2)
    ''' and sequential (3) dual-event data list both tables, and each table is skipped if it does
    ''' not vary.
    ''' </summary>
    Public Function GetTransientTextData() As String

        Dim TransientLine As String = ""
        Dim i As Integer
        Dim j As Integer
        Dim LowerIndex As Integer

        ' Both table 0 and table 1 must exist, even when only single-event data is used.
        If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Then

            TransientLine = JctObj(ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:"
            If TransientSpecialCondition = 1 Then
                TransientLine = TransientLine & vbCrLf & vbTab & "Transient Special Condition set - transient data will be ignored"
            End If

            If PctDependentValues = 1 Then
                TransientLine = TransientLine & vbCrLf & vbTab & "Dependent values are a percent of steady-state values"
            End If

            LowerIndex = 0
            ' j first serves as the upper bound of the event loop and is then reused as the
            ' data-point counter inside it. This works because a VB For loop evaluates its end
            ' value only once, when the loop starts.
            j = 0
            Select Case AbsoluteTime
                Case 0
                    TransientLine = TransientLine & vbCrLf & vbTab & "Time Data"
                Case 1
                    TransientLine = TransientLine & vbCrLf & vbTab & "Single Event Transient Data"
                Case 2
                    TransientLine = TransientLine & vbCrLf & vbTab & "First Event of Cyclic Dual Event Transient Data"
                    j = 1
                Case 3
                    TransientLine = TransientLine & vbCrLf & vbTab & "First Event of Sequential Dual Event Transient Data"
                    j = 1
            End Select

            For i = LowerIndex To j

                If mvarTransientData(i).YDataVaries(1) Then

                    ' The second table gets a blank line and its own heading; for AbsoluteTime 0
                    ' or 1 the loop never reaches it.
                    If i = 1 Then
                        TransientLine = TransientLine & vbCrLf
                        Select Case AbsoluteTime
                            Case 2
                                TransientLine = TransientLine & vbCrLf & vbTab & "Second Event of Cyclic Dual Event Transient Data"
                            Case 3
                                TransientLine = TransientLine & vbCrLf & vbTab & "Second Event of Sequential Dual Event Transient Data"
                        End Select
                    End If

                    ' Event lines are written only for event-driven data; time data lists just the
                    ' table.
                    If AbsoluteTime >= 1 Then
                        TransientLine = TransientLine & vbCrLf & vbTab & "Event Parameter: " & JUNCTION.GetEventText(mvarEventParameter(i), False)

                        ' A type of -1 prints one pipe end, -2 prints two pipe ends and 1 to 3
                        ' print a junction number; any other type prints no location line.
                        Select Case PIPEMod.EventParameterType(mvarEventParameter(i))
                            Case -1
                                TransientLine = TransientLine & vbCrLf & vbTab & "Event Location: Pipe " & CStr(mvarEventFirstObject(i))
                                ' A location of 1 prints as inlet and any other value prints as
                                ' outlet.
                                If mvarEventFirstLocation(i) = 1 Then
                                    TransientLine = TransientLine & " inlet"
                                Else
                                    TransientLine = TransientLine & " outlet"
                                End If
                            Case -2
                                TransientLine = TransientLine & vbCrLf & vbTab & "Event First Location: Pipe " & CStr(mvarEventFirstObject(i))
                                If mvarEventFirstLocation(i) = 1 Then
                                    TransientLine = TransientLine & " inlet"
                                Else
                                    TransientLine = TransientLine & " outlet"
                                End If
                                TransientLine = TransientLine & vbCrLf & vbTab & "Event Second Location: Pipe " & CStr(mvarEventSecondObject(i))
                                If mvarEventSecondLocation(i) = 1 Then
                                    TransientLine = TransientLine & " inlet"
                                Else
                                    TransientLine = TransientLine & " outlet"
                                End If
                            Case 1, 2, 3
                                TransientLine = TransientLine & vbCrLf & vbTab & "Event Location: Junction " & CStr(mvarEventFirstObject(i))
                        End Select

                        TransientLine = TransientLine & vbCrLf & vbTab & "Event Criteria: "
                        ' An event parameter not listed in any case gets an empty criteria line.
                        Select Case mvarEventParameter(i)
                            Case TransientEventParamEnum.Event_Time, TransientEventParamEnum.Event_JunctionPressure, TransientEventParamEnum.Event_JunctionFillVolume, _
                                    TransientEventParamEnum.Event_JunctionSurfaceLevel, TransientEventParamEnum.Event_JunctionInputFlow, TransientEventParamEnum.Event_PipeOutFlowrate, _
                                    TransientEventParamEnum.Event_PipeInFlowrate, TransientEventParamEnum.Event_PipeVelocity, TransientEventParamEnum.Event_AbsoluteFlowDirectionReversal, _
                                    TransientEventParamEnum.Event_RelativeFlowDirectionReversal, TransientEventParamEnum.Event_JunctionInputCoefficientOutput, _
                                    TransientEventParamEnum.Event_AbsolutePipeVelocity, TransientEventParamEnum.Event_AbsolutePipeFlowrate, TransientEventParamEnum.Event_PumpStateChange, _
                                    TransientEventParamEnum.Event_JunctionSpecialCondition, TransientEventParamEnum.Event_PumpSpeed, TransientEventParamEnum.Event_PumpHead, TransientEventParamEnum.Event_PumpNPSHA, _
                                    TransientEventParamEnum.Event_Max_PumpSpeed, TransientEventParamEnum.Event_Min_PumpSpeed, TransientEventParamEnum.Event_JunctionSpecificVolume, _
                                    TransientEventParamEnum.Event_JunctionFlowrate, TransientEventParamEnum.Event_JunctionDriveFlowrate, _
                                    TransientEventParamEnum.Event_JunctionBubbleFraction, TransientEventParamEnum.Event_PipeStateChange, TransientEventParamEnum.Event_JunctionExitPressure _
                                    , TransientEventParamEnum.Event_PumpCurveHeadMargin, _
                                    TransientEventParamEnum.Event_PumpCurveFlowMargin
                                TransientLine = TransientLine & JUNCTION.GetOperatorText(mvarEventOperator(i)) & " " & CStr(mvarEventValue(i)) & " " & mvarEventValueUnits(i)
                            Case TransientEventParamEnum.Event_ValveState
                                TransientLine = TransientLine & JUNCTION.GetValveStateText(mvarEventOperator(i), False)
                            Case TransientEventParamEnum.Event_ValveDemand
                                TransientLine = TransientLine & JUNCTION.GetValveStateText(mvarEventOperator(i), True)
                        End Select

                    End If

                    ' The second column is labelled CdA for loss type 0 and K Sprinkler for any
                    ' other loss type.
                    If LossType = 0 Then
                        TransientLine = TransientLine & vbCrLf & vbTab & "Time" & vbTab & " CdA "
                    Else
                        TransientLine = TransientLine & vbCrLf & vbTab & "Time" & vbTab & " K Sprinkler "
                    End If

                    ' With percent values the units header says so instead of giving area or K
                    ' units.
                    If PctDependentValues = 0 Then
                        If LossType = 0 Then
                            TransientLine = TransientLine & CommonStrings.AddParen(FlowAreaUnits, False)
                        Else
                            TransientLine = TransientLine & CommonStrings.AddParen(FlowUnits & " per square root of " & PressureUnits, False)
                        End If
                    Else
                        TransientLine = TransientLine & CommonStrings.AddParen("Percent of Steady Value", False)
                    End If

                    ' Data points are numbered from 1, and each line holds the time (X) and the
                    ' first dependent value.
                    For j = 1 To mvarTransientData(i).NumDataPoints()
                        TransientLine = TransientLine & vbCrLf & vbTab & CommonStrings.ToSTR(mvarTransientData(i).XValue(j)) & vbTab & CommonStrings.ToSTR(mvarTransientData(i).YValue(j, 1))
                    Next

                    ' The stored flag is an Integer in which True is -1; see RepeatTransient.
                    If mvarRepeatTransient(i) = -1 Then
                        TransientLine = TransientLine & vbCrLf & vbTab & "Repeat data at end"
                    End If

                End If
            Next

        End If

        GetTransientTextData = TransientLine

    End Function

    ''' <summary>
    ''' Returns 0 with ReturnUnits empty for any case it does not handle. SolverValue gives the
    ''' caller the raw solver value next to the converted one.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single

        Dim ReturnValue As Single

        ReturnUnits = ""

        Select Case solverValueType

            Case GlobalMod.solverValueTypeEnum.solverValueTypeXTS
                If TransientExists Then
                    Select Case LossType
                        Case 0
                            SolverValue = CdASolver
                            ' For the XTS type, a CdA loss with a transient gives a dimensionless
                            ' ratio of CdA per hole to the flow area in ft2. For example,
                            ' CdASolver 0.06 ft2 with 3 holes and a flow area of 0.025 ft2 gives
                            ' 0.06 / 3 / 0.025 = 0.8.
                            ReturnValue = CdASolver / SpargerHolesSolver / (FlowArea * UNITS.Convert_To_Feet_Squared(FlowAreaUnits))
                            ReturnUnits = "None"
                    End Select
                End If

            Case GlobalMod.solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case GSCParamEnum.GSC_AreaDiameterParameter
                        ' Removes LossValue from CdASolver, which reverses the scaling in
                        ' TransferXTSAndGSCValuesToSolver, and converts the area from ft2 to
                        ' FlowAreaUnits.
                        SolverValue = CdASolver / LossValue
                        ReturnValue = SolverValue * UNITS.Convert_From_Feet_Squared(FlowAreaUnits)
                        ReturnUnits = FlowAreaUnits
                    Case GSCParamEnum.GSC_SprayHolesParameter
                        SolverValue = SpargerHolesSolver
                        ReturnValue = SolverValue
                        ReturnUnits = "None"
                    Case GSCParamEnum.GSC_HeaderLossParameter
                        ' Reads the parent junction's solver CdA in ft2. If RestrictedAreaUnits is
                        ' not a known unit, the value returned is 0 but ReturnUnits still carries
                        ' that units string.
                        SolverValue = JctObj(ParentJctIndex).CdASolver(False)
                        If UnitsExist(RestrictedAreaUnits) Then
                            ReturnValue = SolverValue * UNITS.Convert_From_Feet_Squared(RestrictedAreaUnits)
                        End If
                        ReturnUnits = RestrictedAreaUnits
                End Select
        End Select

        GetSolverValueInUserUnits = ReturnValue

    End Function

    ''' <summary>
    ''' Prepares the solver fields for one analysis of any type. The reference density is set only
    ''' when there is a parent junction; the transient fields are set only for a time simulation;
    ''' the CdA and hole solver values are always reset from the steady inputs.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As GlobalMod.analysisTypeEnum)

        If ParentJctIndex > 0 Then
            With JctObj(ParentJctIndex)
                Select Case RefDensityType
                    Case GlobalMod.refdensityEnum.NoCorrection
                        .CurveRefDensitySolver = -1.0#
                    Case GlobalMod.refdensityEnum.WaterAtSTP
                        ' This is the value used for water at STP, in the lbm/ft3 units that the
                        ' user-specified branch converts to; -1 is used when there is no
                        ' correction or the user's units are unknown.
                        .CurveRefDensitySolver = 62.375
                    Case GlobalMod.refdensityEnum.UserSpecified
                        If UnitsExist(RefDensityUserUnits) Then
                            .CurveRefDensitySolver = RefDensityUserValue * UNITS.Convert_To_lbm_ft3(RefDensityUserUnits)
                        Else
                            .CurveRefDensitySolver = -1.0#
                        End If
                End Select
            End With
        End If

        ' The result is the base pressure that SetupTransientData adds to, or subtracts from, in
        ' both pressure-flow relations.
        ExitPressureSolver = UNITS.ConvertPressure(ExitPressure, ExitPressureUnits, "", -1)

        ' Only a CdA loss sets SteadyCdA; for any other loss type it keeps its earlier value,
        ' which then flows into CdASolver. For example, a flow area of 3.6 in square inches
        ' converts to 0.025 ft2, and with LossValue 0.8 this gives 0.02 ft2.
        Select Case LossType
            Case 0
                'CdA solver value stored in steady state units of feet squared
                '  convert the solver value to feet squared. CURRENTLY, the solver value is
                '  stored in solver units (lbm, feet, sec and US) & must be changed
                SteadyCdA = FlowArea * UNITS.GetConversionFactor(1, FlowAreaUnits, "feet2") * _
                                 LossValue
        End Select

        If SolverType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS Then

            ' A zero SteadyCdA also makes the later CdASolver zero, and it makes percent transient
            ' values evaluate to 0 in TransientUpdate.
            If JctObj(ParentJctIndex).SpecialCondition Then
                'This code allows steady-state model to converge, then uses actuation for
                '  transient
                SteadyCdA = 0.0#
            End If

            ' Only table 0 decides whether a transient exists; a varying table 1 alone does not
            ' turn on TransientUpdate.
            If TransientSpecialCondition >= 1 Then
                TransientExists = False
            Else
                TransientExists = mvarTransientData(0).YDataVaries(1)
            End If

            LastCdA = SteadyCdA

        End If

        ' These run for every analysis type, so a steady run also starts from the steady CdA and a
        ' hole count of at least 1.
        CdASolver = SteadyCdA
        SpargerHolesSolver = SpargerHoles
        If SpargerHolesSolver < 1 Then SpargerHolesSolver = 1

    End Sub

    ''' <summary>
    ''' The discharge CdA (loss type 0) of the first transient table at the simulation time, or,
    ''' with events, of the table of the last event taken (the junction's TransEventFlag) from that
    ''' event's time (none yet: the steady CdA), in the table's area units or in percent of the
    ''' steady CdA.
    ''' </summary>
    Public Sub TransientUpdate()
        Dim Value As Single
        Dim n As Integer
        ' Without events n stays 0 and table 0 is used. With events, a TransEventFlag of 0 (no
        ' event taken yet) gives n = -1 and an early exit that keeps the steady CdA; a flag of 1
        ' picks table 0 and a flag of 2 picks table 1.
        If AbsoluteTime <> 0 Then n = JctObj(ParentJctIndex).TransEventFlag - 1
        ' On any early exit CdASolver keeps its last value: SteadyCdA from set-up, a goal seek
        ' value, or the previous step's value.
        If Not TransientExists Or LossType <> 0 Or n < 0 Then Exit Sub
        Value = SolveMod.TransientTableValue(mvarTransientData(n), RepeatTransient(n), JctObj(ParentJctIndex).EventStartTime)
        If PctDependentValues = 0 Then
            CdASolver = Value * UNITS.GetConversionFactor(1, mvarTransientData(n).YUnits(1), "feet2")
        Else
            ' Percent values scale the steady CdA; for example, 50 with a SteadyCdA of 0.02 ft2
            ' gives 0.01 ft2.
            CdASolver = SteadyCdA * Value / 100
        End If
    End Sub

    ''' <summary>
    ''' Sets the starting exit flow from the current solution. A closed junction gets no flow; a
    ''' junction with one pipe takes that pipe's flow and derives the junction pressure from it; a
    ''' junction with more pipes derives the flow from its pressure and leaves the pressure alone.
    ''' </summary>
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

        Dim PumpIndex As Integer
        Dim DeltaP As Double

        With JctObj(ParentJctIndex)

            ' A closed special condition sets the flow to zero and leaves TransientJctPressure as
            ' it was.
            If .SpecialCondition = 1 Then
                ExitFlowrate = 0.0#
            ElseIf .NumberOfPipes = 1 Then

                ' Despite its name, PumpIndex holds the index of the single connected pipe.
                PumpIndex = .PipeIndex(1)

                If .PipeIndexSigned(1) > 0 Then
                    ExitFlowrate = PipeObj(PumpIndex).OutputFlowPipe
                Else
                    ExitFlowrate = -PipeObj(PumpIndex).OutputFlowPipe
                End If

                ' Pressure is RSpray·Q·|Q| plus the exit pressure. For example, RSpray 2 and exit
                ' 14.7 give 32.7 for Q 3, and 12.7 for reverse flow Q -1 (drawn in from the exit,
                ' so below it), as the signed inverse below for more pipes has it.
                .TransientJctPressure = RSpray * ExitFlowrate * Math.Abs(ExitFlowrate) + ExitPressureSolver

            Else
                ' This inverts the RSpray relation while keeping the sign. For example, a drop of
                ' 18 with RSpray 2 gives sqrt(9) = 3, and a drop of -2 gives -1. When RSpray is
                ' not positive, ExitFlowrate keeps its previous value.
                DeltaP = JctObj(ParentJctIndex).OutputPressureStag - ExitPressureSolver
                If RSpray > 0.0# Then
                    ExitFlowrate = Math.Sign(DeltaP) * Math.Sqrt(Math.Abs(DeltaP) / RSpray)
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns True and skips every check when LossValue is negative, table 0 is empty, transient
    ''' features are hidden, the analysis is steady, or a transient special condition is set.
    ''' Otherwise it runs one chain of checks: the initial transient value against the steady value,
    ''' then a repeated table's first and last points, then percent data with a closed junction. A
    ''' later check runs only if every earlier one in the chain is not triggered.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        'This function checks that the initial transient value is equal to
        '  given initial steady state value

        Dim SteadyState As Single
        Dim TransientState As Single
        Dim StagnationFlag As Boolean
        Dim ReturnValue As Boolean
        Dim InitialTransientState As Single
        Dim FirstValue As Single
        Dim LastValue As Single

        ReturnValue = True
        'Assume no errors

        If LossValue < 0.0# Or mvarTransientData(0).NumDataPoints = 0 Then
            ' ErrorMessage is cleared only after these exits, so on an early exit the caller's
            ' string comes back unchanged.
            GoTo ExitRoutine
        End If

        If Not ShowTransientFeatures() Then
            GoTo ExitRoutine
        End If

        If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then
            GoTo ExitRoutine
        End If
        
        StagnationFlag = False

        ErrorMessage = ""

        If TransientSpecialCondition = 0 Then

            'Get the steady-state value
            If ParentObj.SpecialCondition = 1 Then
                ' A closed steady state must match a table that starts at 0, whichever loss type
                ' or percent setting is used.
                SteadyState = 0.0#
            ElseIf PctDependentValues = 0 Then
                If LossType = 0 Then

                    ' The comparison uses user units, not ft2: LossValue times FlowArea against
                    ' the table's first values. That is why the units strings must match;
                    ' otherwise the check fails at once with a units message.
                    SteadyState = LossValue * FlowArea

                    If FlowAreaUnits <> mvarTransientData(0).YUnits(1) Then
                        ReturnValue = False
                        ErrorMessage = "The units for spray area differ for the steady-state " & CommonStrings.AddParen(FlowAreaUnits, False)
                        ErrorMessage = ErrorMessage & " and transient data " & CommonStrings.AddParen(mvarTransientData(0).YUnits(1), False)
                        ErrorMessage = ErrorMessage & " for this spray discharge. Review the input in spray discharge junction window."
                        GoTo ExitRoutine
                    End If

                ElseIf LossType = 1 Then
                    ' For any loss type other than 0 or 1, SteadyState stays 0.
                    SteadyState = LossValue
                End If
            Else
                ' Percent tables must start at 100, meaning the full steady value.
                SteadyState = 100
            End If

            'Get the transient value
            InitialTransientState = 0.0#

            Select Case AbsoluteTime

                Case GlobalMod.TransientType.TimeData
                    ' Time data is read at the simulation start time, converted from seconds into
                    ' the preferred units that the table's times are assumed to use.
                    InitialTransientState = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
                    TransientState = mvarTransientData(0).GetInterpolatedValue(InitialTransientState, 1, True, False, 0)
                    If Not CommonNumbers.NearRealNumbers(SteadyState, TransientState, 0.999) Then
                        StagnationFlag = True
                    End If
                Case Is >= GlobalMod.TransientType.SingleEventData
                    InitialTransientState = 0.0#
                    ' Event-driven data is read at time 0, since tables are timed from when the
                    ' event occurs.
                    TransientState = mvarTransientData(0).GetInterpolatedValue(InitialTransientState, 1, True, False, 0)
                    If Not CommonNumbers.NearRealNumbers(SteadyState, TransientState, 0.999) Then
                        StagnationFlag = True
                    End If
            End Select

            If StagnationFlag Then

                ' Absolute tables report both the steady and the initial transient values; percent
                ' tables report the expected percentage, which is 0% when closed and 100%
                ' otherwise.
                If PctDependentValues = 0 Then
                    If ParentObj.SpecialCondition = 1 Then
                        ErrorMessage = "Steady-state valve state is closed."
                    Else
                        If LossType = 0 Then
                            ErrorMessage = "Steady-state CdA is " & CommonStrings.FormatStandard(SteadyState, True) & " " & FlowAreaUnits & "."
                        ElseIf LossType = 1 Then
                            ErrorMessage = "Steady-state Sprinkler K is " & CommonStrings.FormatStandard(SteadyState, True) & " " & FlowUnits & " per square root of " & PressureUnits & "."
                        End If
                    End If

                    If LossType = 0 Then
                        ErrorMessage = ErrorMessage & vbCrLf & "Initial transient CdA is " & CommonStrings.FormatStandard(TransientState, True) & "."
                    ElseIf LossType = 1 Then
                        ErrorMessage = ErrorMessage & vbCrLf & "Initial transient Sprinkler K is " & CommonStrings.FormatStandard(TransientState, True) & "."
                    End If
                Else
                    If ParentObj.SpecialCondition = 1 Then
                        ErrorMessage = "Steady-state valve state is closed."
                        If LossType = 0 Then
                            ErrorMessage = ErrorMessage & vbCrLf & "Initial transient CdA percentage should be 0%."
                        ElseIf LossType = 1 Then
                            ErrorMessage = ErrorMessage & vbCrLf & "Initial transient Sprinkler K percentage should be 0%."
                        End If
                    Else
                        If LossType = 0 Then
                            ErrorMessage = "Initial transient CdA percentage should be 100%, but is specified as " & CommonStrings.FormatStandard(TransientState, True) & "%."
                        ElseIf LossType = 1 Then
                            ErrorMessage = "Initial transient Sprinkler K percentage should be 100%, but is specified as " & CommonStrings.FormatStandard(TransientState, True) & "%."
                        End If
                    End If
                End If

                ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage

                ' The time note is added only for time data whose simulation start time is nonzero
                ' and differs from the table's first time. It gives a likely reason why the
                ' initial value did not match.
                If AbsoluteTime = TransientType.TimeData Then
                    InitialTransientState = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
                    If InitialTransientState <> mvarTransientData(0).XValue(1) And InitialTransientState <> 0.0# Then
                        ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & mvarTransientData(0).XValue(1).ToString() & " " & COMPDATA.ParameterData.PreferredUnits(24) & ") is different than simulation start time (" & InitialTransientState.ToString() & " " & COMPDATA.ParameterData.PreferredUnits(24) & ")."
                    End If
                End If

            ElseIf RepeatTransient(0) Then

                ' Reached only when the initial values agree; the table must then begin and end at
                ' the same value so that repeating it does not jump.
                FirstValue = mvarTransientData(0).YValue(1, 1)
                LastValue = mvarTransientData(0).YValue(mvarTransientData(0).NumDataPoints, 1)

                If Not CommonNumbers.NearRealNumbers(FirstValue, LastValue, 0.99999) Then
                    StagnationFlag = True
                    ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                    ErrorMessage = ErrorMessage & vbCrLf
                    ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & CommonStrings.FormatStandard(FirstValue, True) & "."
                    ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & CommonStrings.FormatStandard(LastValue, True) & "."
                End If

            ElseIf RepeatTransient(1) And AbsoluteTime >= TransientType.CyclicEventData Then

                'Junctions are stores using base 1 index
                FirstValue = mvarTransientData(1).YValue(1, 1)
                ' Table 1 is checked only for cyclic or sequential dual-event data, and only when
                ' table 0 is not set to repeat, because this is an ElseIf branch.
                LastValue = mvarTransientData(1).YValue(mvarTransientData(1).NumDataPoints(), 1)

                If Not CommonNumbers.NearRealNumbers(FirstValue, LastValue, 0.99999) Then
                    StagnationFlag = True
                    ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
                    ErrorMessage = ErrorMessage & vbCrLf
                    ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & CommonStrings.FormatStandard(FirstValue, True) & "."
                    ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & CommonStrings.FormatStandard(LastValue, True) & "."
                End If

            ElseIf PctDependentValues = 1 And ParentObj.SpecialCondition = 1 Then
                'OK for non-percent, but not for percent

                StagnationFlag = True
                ' Percent of a closed steady state is rejected outright. Absolute values are
                ' allowed here, since a closed state passes the earlier check when the table
                ' starts at 0.
                ErrorMessage = "The spray is closed (using a Special Condition) and the transient is specified"
                ErrorMessage = ErrorMessage & " as a percentage of steady-state. Since the steady-state condition is closed"
                ErrorMessage = ErrorMessage & " the steady-state is undefined. This operation is not allowed."
                ErrorMessage = ErrorMessage & vbCrLf & vbCrLf
                ErrorMessage = ErrorMessage & "It is recommended that you change the transient to use Absolute Values."

            End If

            ' Each check that finds a problem sets StagnationFlag, so the result is True exactly
            ' when none of them did.
            ReturnValue = Not StagnationFlag

        End If

ExitRoutine:

        ' Every path, including each early exit, returns through here.
        SteadyTransientConsistent = ReturnValue

    End Function

    ''' <summary>
    ''' Being the default property, it lets a spray object be indexed directly: index 0 is the first
    ''' table and index 1 is the second.
    ''' </summary>
    Default Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            ' The copy to the parent junction is skipped when there is no parent, that is, when
            ' ParentJctIndex is 0 or negative.
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            ' Both this setter and the units setter recompute RestrictedAreaSqFt from the current
            ' pair and push it to the parent, so the two can be set in either order. For example,
            ' 0.72 in square inches gives 0.005 ft2; unknown units give -1, which is passed on to
            ' the parent unchanged.
            mvarRestrictedArea = Value

            If UnitsExist(RestrictedAreaUnits) Then
                RestrictedAreaSqFt = RestrictedArea * UNITS.Convert_To_Feet_Squared(RestrictedAreaUnits)
            Else
                RestrictedAreaSqFt = -1.0#
            End If

            UpdateLossFactor(GlobalMod.diaChangeEnum.diaInput)
        End Set
    End Property

    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            ' Units set before the area yield a size of 0 ft2 until the area setter runs and
            ' recomputes it.
            mvarRestrictedAreaUnits = Value

            If UnitsExist(RestrictedAreaUnits) Then
                RestrictedAreaSqFt = RestrictedArea * UNITS.Convert_To_Feet_Squared(RestrictedAreaUnits)
            Else
                RestrictedAreaSqFt = -1.0#
            End If
            UpdateLossFactor(GlobalMod.diaChangeEnum.diaInput)
        End Set
    End Property

    Public ReadOnly Property CdAMultiplier() As Single
        Get
            'Always the same for sprays
            CdAMultiplier = 1.0#
        End Get
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            ' In EXE mode, errors raised in the rest of this accessor are skipped rather than
            ' raised.
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property

    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property

    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            ' An index outside 1 to NumConstraints returns an empty string without touching the
            ' array.
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
        End Get
    End Property

    Public Property LossType() As Integer
        Get
            LossType = mvarLossType
        End Get
        Set(ByVal Value As Integer)
            mvarLossType = Value
        End Set
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' An index outside 1 to NumMDParams returns the default value of 0.
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property

    Public Property ElevationDelta(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' Pipe-indexed arrays run from 1 to NumJctTypePipes; out-of-range reads return 0 and
            ' out-of-range writes are ignored.
            If Index >= 1 And Index <= NumJctTypePipes Then
                ElevationDelta = mvarElevationDelta(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarElevationDelta(Index) = Value
            End If
        End Set
    End Property

    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' Unlike the pipe arrays, curve-fit constants are zero-based, valid from 0 to
            ' NumCurveFitConsts - 1.
            If Index >= 0 And Index < NumCurveFitConsts Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    Public Property K_In(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' Same 1-based pipe range and the same out-of-range behaviour as ElevationDelta.
            If Index >= 1 And Index <= NumJctTypePipes Then
                K_In = mvarK_In(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarK_In(Index) = Value
            End If
        End Set
    End Property

    Public Property K_Out(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' Same 1-based pipe range and the same out-of-range behaviour as ElevationDelta.
            If Index >= 1 And Index <= NumJctTypePipes Then
                K_Out = mvarK_Out(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarK_Out(Index) = Value
            End If
        End Set
    End Property


    Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
        Get
            Dim i As Integer

            If EXE_Mode Then On Error Resume Next

            ' Returns the first constraint whose name matches, or 0 when none does or when there
            ' are no constraints.
            GetConstraintIndexForJunction = 0
            For i = 1 To mvarNumConstraints
                If mvarConstraintName(i) = ConstraintName Then
                    GetConstraintIndexForJunction = i
                    Exit For
                End If
            Next

        End Get
    End Property

    ''' <summary>
    ''' The event arrays are indexed like the transient tables, 0 for the first event and 1 for the
    ''' second, with no range check. The location value 1 prints as inlet in the text report.
    ''' </summary>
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
    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventParameter(Index) = Value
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
    ' The events' objects as indices, set by the time simulation's set-up (CJctCommon).
    Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObjectIndex(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Filled in the same way as EventFirstObjectIndex, and used only for parameters that watch two
    ''' pipe locations.
    ''' </summary>
    Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObjectIndex(Index) = Value
        End Set
    End Property
    ' Stored as an Integer, True as -1.
    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            ' Any nonzero stored value reads as True; writing True stores -1, which is what
            ' GetTransientTextData tests for.
            RepeatTransient = CBool(mvarRepeatTransient(Index))
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = CInt(Value)
        End Set
    End Property

    ''' <summary>
    ''' A spray has no size-dependent multipliers, so the restricted CdA goes to the parent junction
    ''' as it is. Nothing happens without a parent.
    ''' </summary>
    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        ' The sign of the parent index is dropped, so a negative index still reaches its junction;
        ' only 0 means no parent.
        Dim ParentIndex As Integer = Math.Abs(ParentJctIndex)
        If ParentIndex = 0 Then Exit Sub
        ' With unknown restricted-area units, the -1 value of RestrictedAreaSqFt is passed to the
        ' parent as it is.
        JctObj(ParentIndex).CdASolverSet(RestrictedAreaSqFt * CdAMultiplier)
    End Sub

End Class
