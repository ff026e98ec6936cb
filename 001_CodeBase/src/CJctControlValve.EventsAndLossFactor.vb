' Holds part of a control valve junction. Setting the diameter or its units rescales the solver
' diameter (IDSolver) and reruns UpdateLossFactor, which writes the piping-geometry terms ZetaSum,
' FP, XtSolver and XtpSolver. During a transient, TransientUpdate reads the set point from one of
' the transient tables, chosen by the parent junction's event flag, and converts it to solver
' units. GetTransientTextData reports those tables and their event settings. Other code validates
' parameter changes, computes the full-open pressure drop, latches valve failure, blanks fields in
' a comma-separated record, and steps through a list of property definitions.
Partial Friend Class CJctControlValve
    ' 05/17/12 added LossType

    Public ReadOnly Property GetConstraintIndexForJunction(ConstraintName As String) As Integer
        Get
            ' Error trapping is turned off only in EXE mode. The search is 1-based and returns the
            ' first matching index, or 0 when nothing matches or there are no constraints.
            If EXE_Mode Then On Error Resume Next
            GetConstraintIndexForJunction = 0
            Dim i As Integer
            For i = 1 To mvarNumConstraints
                If mvarConstraintName(i) = ConstraintName Then
                    GetConstraintIndexForJunction = i
                    Exit For
                End If
            Next i
        End Get
    End Property

#Region "Solver Parameters"
    Public Property ID() As Single
        Get
            ID = mvarID
        End Get
        Set(value As Single)
            mvarID = value

            ' IDSolver is set and the loss factors recomputed only when IDUnits is recognized.
            ' Otherwise IDSolver becomes 0, and UpdateLossFactor will then skip the geometry
            ' correction.
            If UnitsExist(IDUnits) Then
                Me.IDSolver = mvarID * Convert_To_Feet(IDUnits)
                UpdateLossFactor(diaChangeEnum.diaInput)
            Else
                Me.IDSolver = 0
            End If
        End Set
    End Property

    Public Property IDUnits() As String
        Get
            IDUnits = mvarIDUnits
        End Get
        Set(value As String)
            mvarIDUnits = value
            ' This mirrors the ID setter, so ID and IDUnits can be set in either order. Once both
            ' are valid, IDSolver ends up as ID times the feet factor.
            If UnitsExist(mvarIDUnits) Then
                Me.IDSolver = mvarID * Convert_To_Feet(IDUnits)
                UpdateLossFactor(diaChangeEnum.diaInput)
            Else
                Me.IDSolver = 0.0#
            End If
        End Set
    End Property

#Region "Handle various CvKv reductions here"
#End Region

#End Region

#Region "Constraint variables. Added for Version 11 to enable jnct. constraint optimization."

    'Type of machine dependent parameters to optimize (0-none)

#End Region

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Public ReadOnly Property MDParam(Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' An index outside 1..mvarNumMDParameters leaves the result at the Integer default of
            ' 0.
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(value As Integer)
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = value
        End Set
    End Property

    Public Property EventFirstLocation(Index As Integer) As Integer
        Get
            ' The event arrays are indexed by event, with 0 for the first and 1 for the second, as
            ' GetTransientTextData reads them. There is no bounds check, so a bad index fails
            ' here.
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
        Set(value As Integer)
            mvarEventFirstLocation(Index) = value
        End Set
    End Property

    Public Property EventFirstObject(Index As Integer) As Integer
        Get
            EventFirstObject = mvarEventFirstObject(Index)
        End Get
        Set(value As Integer)
            mvarEventFirstObject(Index) = value
        End Set
    End Property

    Public Property EventFirstObjectIndex(Index As Integer) As Integer
        Get
            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
        End Get
        Set(value As Integer)
            mvarEventFirstObjectIndex(Index) = value
        End Set
    End Property

    Public Property EventOperator(Index As Integer) As Integer
        Get
            EventOperator = mvarEventOperator(Index)
        End Get
        Set(value As Integer)
            mvarEventOperator(Index) = value
        End Set
    End Property

    Public Property EventParameter(Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(value As Integer)
            mvarEventParameter(Index) = value
        End Set
    End Property

    Public Property EventSecondLocation(Index As Integer) As Integer
        Get
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
        Set(value As Integer)
            mvarEventSecondLocation(Index) = value
        End Set
    End Property

    Public Property EventSecondObject(Index As Integer) As Integer
        Get
            EventSecondObject = mvarEventSecondObject(Index)
        End Get
        Set(value As Integer)
            mvarEventSecondObject(Index) = value
        End Set
    End Property

    Public Property EventSecondObjectIndex(Index As Integer) As Integer
        Get
            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
        End Get
        Set(value As Integer)
            mvarEventSecondObjectIndex(Index) = value
        End Set
    End Property

    Public Property EventValue(Index As Integer) As Single
        Get
            EventValue = mvarEventValue(Index)
        End Get
        Set(value As Single)
            mvarEventValue(Index) = value
        End Set
    End Property

    Public Property EventValueUnits(Index As Integer) As String
        Get
            EventValueUnits = mvarEventValueUnits(Index)
        End Get
        Set(value As String)
            mvarEventValueUnits(Index) = value
        End Set
    End Property

    Public Property RepeatTransient(Index As Integer) As Boolean
        Get
            RepeatTransient = CBool(mvarRepeatTransient(Index))
        End Get
        Set(value As Boolean)
            ' CInt(True) is -1 in VB. That is why GetTransientTextData tests the stored flag
            ' against -1, and why any non-zero value reads back as True.
            mvarRepeatTransient(Index) = CInt(value)
        End Set
    End Property

    Public ReadOnly Property ConstraintName(Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            ' An out-of-range index returns an empty string instead of failing.
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property

    ''' <summary>
    ''' The set point (a pressure reducing or sustaining valve's pressure, a flow control valve's
    ''' mass or volumetric flow, a pressure drop valve's drop) of the first transient table at the
    ''' simulation time, or, with events, of the table of the last event taken (the junction's
    ''' TransEventFlag) from that event's time (none yet: the steady set point), in the control
    ''' units or in percent of the steady set point, given to the solver in its units as
    ''' SetupInitialSolverData converts it.
    ''' </summary>
    Public Sub TransientUpdate()
        Dim Value As Single
        Dim n As Integer
        ' With time-based data (AbsoluteTime 0), n stays 0, so table 0 is used. With events, table
        ' n belongs to the last event taken, so a flag of 2 selects table 1.
        If AbsoluteTime <> 0 Then n = JctObj(ParentJctIndex).TransEventFlag - 1
        ' A negative n means no event has fired yet. Returning here leaves the value already held
        ' by the solver unchanged.
        If Not TransientExists Or n < 0 Then Exit Sub
        Value = SolveMod.TransientTableValue(mvarTransientData(n), RepeatTransient(n), JctObj(ParentJctIndex).EventStartTime)
        ' A percent table scales the steady set point. For example, ControlValue 50 with a table
        ' value of 80 gives 50 * 80 / 100 = 40 in ControlUnits.
        If PctDependentValues <> 0 Then Value = ControlValue * Value / 100
        Select Case ValveType
            Case ACTIVECONTROLVALVE
                ' Flow valves convert to mass or volumetric solver units, depending on
                ' ControlType.
                Value = Value * If(ControlType = FLMASSFLOW_BASED, Convert_To_lbm_s(ControlUnits), Convert_To_CFS(ControlUnits))
            Case ACTIVESTEADYVALVE, ACTIVETHROTTLEVALVE
                ' The ambient pressure used for the conversion is taken at the elevation of the
                ' downstream node for ACTIVESTEADYVALVE and of the upstream node for
                ' ACTIVETHROTTLEVALVE.
                Value = ConvertPressure(Value, ControlUnits, "", GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(If(ValveType = ACTIVESTEADYVALVE, DOWNSTREAM_JUNCTION_NODE, UPSTREAM_JUNCTION_NODE)), 0))
            Case ACTIVEPRESSUREREDUCINGVALVE
                ' This case converts to a pressure difference with -1 as the ambient argument. Any
                ' valve type not listed passes the value through unconverted.
                Value = ConvertPressure(Value, ControlUnits, "psid", -1)
        End Select
        TransferXTSAndGSCValuesToSolver(solverValueTypeEnum.solverValueTypeAll, NO_GSC_SET, Value)
    End Sub

    Public Function GetTransientTextData() As String
        Dim iStart As Integer
        Dim iEnd As Integer
        Dim i As Integer
        Dim j As Integer
        Dim ValveSide As String
        Dim TextOut As String = ""

        ' The heading is written if any of tables 0, 1 or 2 varies, but the body that follows is
        ' produced only when table 0 varies.
        If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Or mvarTransientData(2).YDataVaries(1) Then
            TextOut = JctObj(ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:"
        End If

        If mvarTransientData(0).YDataVaries(1) Then
            If TransientSpecialCondition = 1 Then
                TextOut = TextOut & vbCrLf & vbTab & "Transient Special Condition set - transient data will be ignored"
            End If
            If PctDependentValues = 1 Then
                TextOut = TextOut & vbCrLf & vbTab & "Dependent values are a percent of steady-state values"
            End If

            ' AbsoluteTime sets how many tables are listed. Values 0 and 1 list only table 0,
            ' while the dual-event modes 2 and 3 also list table 1.
            iStart = 0
            iEnd = 0
            Select Case AbsoluteTime
                Case 0
                    TextOut = TextOut & vbCrLf & vbTab & "Time Data"
                Case 1
                    TextOut = TextOut & vbCrLf & vbTab & "Single Event Transient Data"
                Case 2
                    TextOut = TextOut & vbCrLf & vbTab & "First Event of Cyclic Dual Event Transient Data"
                    iEnd = 1
                Case 3
                    TextOut = TextOut & vbCrLf & vbTab & "First Event of Sequential Dual Event Transient Data"
                    iEnd = 1
            End Select

            For i = iStart To iEnd
                If mvarTransientData(i).YDataVaries(1) Then
                    If i = 1 Then
                        ' A blank line separates the second event's block from the first.
                        TextOut = TextOut & vbCrLf
                        Select Case AbsoluteTime
                            Case 2
                                TextOut = TextOut & vbCrLf & vbTab & "Second Event of Cyclic Dual Event Transient Data"
                            Case 3
                                TextOut = TextOut & vbCrLf & vbTab & "Second Event of Sequential Dual Event Transient Data"
                        End Select
                    End If

                    If AbsoluteTime >= 1 Then
                        TextOut = TextOut & vbCrLf & vbTab & "Event Parameter: " & GetEventText(mvarEventParameter(i), False)
                        ' The parameter type selects how the location is printed. Type -1 is one
                        ' pipe end, -2 is two pipe ends, and 1 to 3 is a junction.
                        Select Case EventParameterType(mvarEventParameter(i))
                            Case -1
                                TextOut = TextOut & vbCrLf & vbTab & "Event Location: Pipe " & ToSTR(mvarEventFirstObject(i))
                                ' A stored location of 1 prints as inlet; any other value prints
                                ' as outlet.
                                If mvarEventFirstLocation(i) = 1 Then
                                    TextOut = TextOut & " inlet"
                                Else
                                    TextOut = TextOut & " outlet"
                                End If
                            Case -2
                                TextOut = TextOut & vbCrLf & vbTab & "Event First Location: Pipe " & ToSTR(mvarEventFirstObject(i))
                                If mvarEventFirstLocation(i) = 1 Then
                                    TextOut = TextOut & " inlet"
                                Else
                                    TextOut = TextOut & " outlet"
                                End If
                                TextOut = TextOut & vbCrLf & vbTab & "Event Second Location: Pipe " & ToSTR(mvarEventSecondObject(i))
                                If mvarEventSecondLocation(i) = 1 Then
                                    TextOut = TextOut & " inlet"
                                Else
                                    TextOut = TextOut & " outlet"
                                End If
                            Case 1, 2, 3
                                TextOut = TextOut & vbCrLf & vbTab & "Event Location: Junction " & ToSTR(mvarEventFirstObject(i))
                        End Select

                        TextOut = TextOut & vbCrLf & vbTab & "Event Criteria: "
                        ' Parameters 0-7 and 11-30 print as operator, value and units; 8-10 print
                        ' a valve state. Any other number leaves the criteria text empty after its
                        ' label.
                        Select Case mvarEventParameter(i)
                            Case 0 To 7, 11 To 30
                                TextOut = TextOut & GetOperatorText(mvarEventOperator(i)) & " " & ToSTR(mvarEventValue(i)) & " " & mvarEventValueUnits(i)
                            Case 8, 9
                                TextOut = TextOut & GetValveStateText(mvarEventOperator(i), False)
                            Case 10
                                TextOut = TextOut & GetValveStateText(mvarEventOperator(i), True)
                        End Select
                    End If

                    ' Numeric valve types are used here: 2 is flow, 0 and 1 are pressure on the
                    ' downstream or upstream side, and 3 is loss. ControlType 0 selects the head
                    ' or volume wording and 1 selects the pressure or mass wording.
                    Select Case ValveType
                        Case 2
                            If ControlType = 0 Then
                                TextOut = TextOut & vbCrLf & vbTab & "Time" & vbTab & "Vol. Flow Rate "
                            ElseIf ControlType = 1 Then
                                TextOut = TextOut & vbCrLf & vbTab & "Time" & vbTab & "Mass Flow Rate "
                            End If
                        Case 0, 1
                            If ValveType = 0 Then
                                ValveSide = "Downstream"
                            Else
                                ValveSide = "Upstream"
                            End If
                            ' With Stagnation 0 the heading is EGL or stagnation pressure. Any
                            ' non-zero value gives HGL or static pressure.
                            If Stagnation = 0 Then
                                If ControlType = 0 Then
                                    TextOut = TextOut & vbCrLf & vbTab & "Time" & vbTab & ValveSide & " EGL "
                                ElseIf ControlType = 1 Then
                                    TextOut = TextOut & vbCrLf & vbTab & "Time" & vbTab & ValveSide & " Stagnation Pressure "
                                End If
                            ElseIf ControlType = 0 Then
                                TextOut = TextOut & vbCrLf & vbTab & "Time" & vbTab & ValveSide & " HGL "
                            ElseIf ControlType = 1 Then
                                TextOut = TextOut & vbCrLf & vbTab & "Time" & vbTab & ValveSide & " Static Pressure "
                            End If
                        Case 3
                            If ControlType = 0 Then
                                TextOut = TextOut & vbCrLf & vbTab & "Time" & vbTab & "Head Loss "
                            ElseIf ControlType = 1 Then
                                TextOut = TextOut & vbCrLf & vbTab & "Time" & vbTab & "Pressure Loss "
                            End If
                    End Select

                    If PctDependentValues = 0 Then
                        TextOut = TextOut & AddParen(ControlUnits, False)
                    Else
                        TextOut = TextOut & AddParen("Percent of Steady Value", False)
                    End If

                    ' Each data point prints as one row of time and its first Y column, starting
                    ' from point 1.
                    For j = 1 To mvarTransientData(i).NumDataPoints
                        TextOut = TextOut & vbCrLf & vbTab & ToSTR(mvarTransientData(i).XValue(j)) & vbTab & ToSTR(mvarTransientData(i).YValue(j, 1))
                    Next j

                    ' -1 is how CInt(True) was stored by the RepeatTransient setter.
                    If mvarRepeatTransient(i) = -1 Then
                        TextOut = TextOut & vbCrLf & vbTab & "Repeat data at end"
                    End If
                End If
            Next i
        End If

        GetTransientTextData = TextOut
    End Function

    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
        If EXE_Mode Then On Error Resume Next
        Dim PressureCheck As Single
        Dim TempInt As Integer
        Dim TempSingle As Single

        ' The result starts as no error. Each branch below overwrites it only when a check fails.
        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID
            Case ChangeParamsEnum.prmPipeSpecialCond
                ' This parameter is only range-checked here: 0, 1 and 2 pass, and nothing on this
                ' object changes.
                Select Case NewIntParam
                    Case 0, 1, 2
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select

            Case ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 makes every change request for this parameter fail.
                If OptimizeFlag <> -1 Then
                    TempInt = OptimizeFlag
                    ' The change is applied to a copy. The property is written only if the change
                    ' succeeds and the result is 0, 2 or 3, so a rejected value such as 1 leaves
                    ' it untouched.
                    ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        Select Case TempInt
                            Case 0, 2, 3
                                OptimizeFlag = TempInt
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case ChangeParamsEnum.prmJctCtrlValveSetting
                TempSingle = ControlValue
                ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    ' Any positive setting is accepted. A zero or negative setting is accepted
                    ' only for valve types 0 and 1, and only if it is still above zero when
                    ' expressed in psia.
                    If TempSingle > 0 Then
                        ControlValue = TempSingle
                    ElseIf ValveType = 0 Or ValveType = 1 Then
                        PressureCheck = ConvertPressure(TempSingle, ControlUnits, "psia", -1)
                        If PressureCheck > 0 Then
                            ControlValue = TempSingle
                        Else
                            ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmJctCtrlValveFullOpenLoss
                ' Only loss types 0, 1 and 7 take a full-open loss, and it must be positive. Any
                ' other loss type reports a conflict rather than an invalid value.
                Select Case LossType
                    Case 0, 1, 7
                        TempSingle = FullOpenLoss
                        ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            If TempSingle > 0 Then
                                FullOpenLoss = TempSingle
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End Select

            Case Else
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID
        End Select
    End Function

    Public Sub UpdateLossFactor(Optional diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        Dim Pipe1 As Integer
        Dim Pipe2 As Integer
        Dim CvVal As Single
        Dim DnDia As Single
        Dim UpDia As Single
        Dim OtherPipe As Integer
        Dim JctIndex As Integer

        ' The parent index can be stored negative, so its absolute value is used. A value of 0
        ' means there is no parent and nothing is computed.
        JctIndex = Math.Abs(ParentJctIndex)
        If JctIndex = 0 Then Exit Sub

        ' These are reset for every loss type. Types other than 0 and 7 therefore end with ZetaSum
        ' 0 and FP 1.
        ZetaSum = 0
        FP = 1
        If LossType = 0 Or LossType = 7 Then
            ' Until the geometry correction below runs, Xtp equals the full-open Xt.
            XtSolver = FullOpenXt
            XtpSolver = XtSolver

            Dim ConstN As Single
            Dim ConstXt As Single
            Dim FlowPipe As Integer
            Dim DiaInches As Single
            Dim K1 As Single = 0
            Dim K2 As Single = 0
            Dim KB1 As Single = 0
            Dim KB2 As Single = 0

            If IDSolver > 0 Then
                UpDia = IDSolver
                DnDia = IDSolver
                If JctObj(JctIndex).NumberOfPipes >= 1 Then
                    Pipe1 = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(1))
                End If
                If JctObj(JctIndex).NumberOfPipes = 2 Then
                    Pipe2 = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(2))
                End If
                ' Both pipes must resolve. A junction with fewer than two pipes exits here,
                ' keeping FP 1 and Xtp equal to Xt.
                If Pipe1 = 0 Or Pipe2 = 0 Then Exit Sub

                ' The flow pipe is pipe 1 if its output flow is non-negative, otherwise pipe 2. If
                ' that pipe's flow is non-negative, it is upstream and the other pipe is
                ' downstream; if not, the sides are swapped.
                If JctObj(JctIndex).NumberOfPipes = 2 Then
                    If PipeObj(Pipe1).OutputFlowPipe >= 0 Then
                        FlowPipe = Pipe1
                        OtherPipe = Pipe2
                    Else
                        OtherPipe = Pipe1
                        FlowPipe = Pipe2
                    End If
                    With PipeObj(FlowPipe)
                        If .OutputFlowPipe >= 0 Then
                            UpDia = CSng(.IDFeet(diaChangeEnum.diaSolverReduced))
                            If OtherPipe > 0 Then
                                DnDia = CSng(PipeObj(OtherPipe).IDFeet(diaChangeEnum.diaSolverReduced))
                            End If
                        Else
                            DnDia = CSng(.IDFeet(diaChangeEnum.diaSolverReduced))
                            If OtherPipe > 0 Then
                                UpDia = CSng(PipeObj(OtherPipe).IDFeet(diaChangeEnum.diaSolverReduced))
                            End If
                        End If
                    End With
                End If

                ' The inlet and outlet terms use the ratio of the valve diameter to the pipe
                ' diameter. With a ratio of 0.5: K1 = 0.5 * 0.75^2 = 0.28125, K2 = 0.5625, and KB1
                ' = KB2 = 0.9375, so ZetaSum = 0.84375. Equal diameters make every term 0.
                If UpDia > 0 Then
                    K1 = CSng(0.5 * (1 - (IDSolver / UpDia) ^ 2) ^ 2)
                    KB1 = CSng(1 - (IDSolver / UpDia) ^ 4)
                Else
                    K1 = 0.5
                    KB1 = 1
                End If
                If DnDia > 0 Then
                    K2 = CSng((1 - (IDSolver / DnDia) ^ 2) ^ 2)
                    KB2 = CSng(1 - (IDSolver / DnDia) ^ 4)
                Else
                    K2 = 1
                    KB2 = 1
                End If

                ZetaSum = K1 + K2 + KB1 - KB2
                FP = 1
                ' A zero or negative sum skips the correction, so FP stays 1 and Xtp stays equal
                ' to Xt.
                If ZetaSum > 0 Then
                    ConstN = 890
                    CvVal = FullOpenLoss
                    If LossType = 7 Then
                        ' The correction formula works in Cv, so a Kv loss (type 7) is converted
                        ' first.
                        CvVal = Kv_To_Cv(CvVal)
                    End If
                    ' This converts feet to inches using the 1/12 factor, so 0.5 ft becomes about
                    ' 6.
                    DiaInches = CSng(IDSolver / 0.08333333)
                    ' Example: ZetaSum 0.84375, Cv 100 and a 6-inch valve give (100/36)^2 = 7.716.
                    ' Then 0.84375 * 7.716 / 890 = 0.0073, so FP = 1 / sqrt(1.0073), about 0.9964.
                    FP = CSng(1 / (1 + ZetaSum / ConstN * (CvVal / DiaInches ^ 2) ^ 2) ^ 0.5)
                    ConstXt = 1000
                    ' Continuing the example with Xt 0.7: Xt / FP^2 = 0.7051, and the denominator
                    ' is 1 + 0.7 * 1.21875 / 1000 * 7.716 = 1.0066. That gives Xtp of about
                    ' 0.7005.
                    XtpSolver = CSng(XtSolver / FP ^ 2 / (1 + XtSolver * (K1 + KB1) / ConstXt * (CvVal / DiaInches ^ 2) ^ 2))
                End If
            End If
        End If
    End Sub

    Public Sub ReviewValveCondition(Optional ByRef CurrentTime As Single = 0)
        ' Both flags latch. Once either is set, later calls return at once, so ValveFailureTime
        ' keeps the first time recorded.
        If ValveFailed Or ValveAddedPressure Then Exit Sub

        ' The checks run only when the parent junction's special condition is 0.
        If JctObj(ParentJctIndex).SpecialCondition = 0 Then
            If JctObj(ParentJctIndex).GetJctState() <> jctstatusEnum.jctstatusOpen Then
                ValveFailed = True
                ValveFailureTime = CurrentTime
            ElseIf JctObj(ParentJctIndex).JControlValve.AlwaysControl And JctObj(ParentJctIndex).ModelStatus = 11 Then
                ValveAddedPressure = True
                ValveFailureTime = CurrentTime
            End If
        End If
    End Sub

    Public Function GetFullOpenDP(Optional ByRef mdot As Double = 0, Optional KCorrection As Single = 1) As Double
        Dim KFactor As Double
        Dim XtVal As Single
        Dim Velocity As Double
        Dim VolFlow As Double
        Dim FirstPipe As Integer = 0
        Dim Density As Double
        Dim CvVal As Single
        Dim KvVal As Single

        If JctObj(ParentJctIndex).NumberOfPipes > 0 Then
            FirstPipe = JctObj(ParentJctIndex).PipeIndex(1)
        End If

        ' A loss valve (type 3) with recognized units returns its set point directly, converted to
        ' a pressure difference. The loss calculation below is skipped.
        If ValveType = 3 AndAlso UnitsExist(ControlUnits) Then
            GetFullOpenDP = ConvertPressure(ControlValue, ControlUnits, "psid", -1)
        Else
            Select Case LossType
                ' Loss type -1, and any loss type not listed below, leaves the K factor at 0, so
                ' the result is 0.
                Case -1
                    GetFullOpenDP = 0
                    Exit Function
                Case 1
                    If FullOpenLoss = 0 Then
                        GetFullOpenDP = 0
                        Exit Function
                    End If
                    KFactor = FullOpenLoss
                Case 0
                    ' Cv or Kv and Xt come from the fixed inputs or from the 100 percent row of
                    ' the open-percent table, using column 1 for Cv or Kv and column 3 for Xt. An
                    ' Xt of zero or less in the table is replaced by 1.
                    If CvKvFromTable = 0 Then
                        CvVal = FullOpenLoss
                        XtVal = FullOpenXt
                    ElseIf OpenPctInfo.NumDataPoints > 0 Then
                        CvVal = OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                        XtVal = OpenPctInfo.GetInterpolatedValue(100, 3, True, False, 0)
                        If XtVal <= 0 Then
                            XtVal = 1
                        End If
                    Else
                        ' With no table data, -1 skips the K calculation, so KFactor stays 0 and
                        ' the result is 0.
                        CvVal = -1
                    End If
                    If CvVal > 0 Then
                        KFactor = K_From_Cv_Or_Kv_Arrow(ParentJctIndex, mdot, CvVal, XtVal)
                    End If
                Case 7
                    If CvKvFromTable = 0 Then
                        KvVal = FullOpenLoss
                        XtVal = FullOpenXt
                    ElseIf OpenPctInfo.NumDataPoints > 0 Then
                        KvVal = OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                        XtVal = OpenPctInfo.GetInterpolatedValue(100, 3, True, False, 0)
                        If XtVal <= 0 Then
                            XtVal = 1
                        End If
                    Else
                        KvVal = -1
                    End If
                    If KvVal > 0 Then
                        KFactor = K_From_Cv_Or_Kv_Arrow(ParentJctIndex, mdot, KvVal, XtVal)
                    End If
            End Select

            ' KCorrection scales K after it is derived. The default of 1 leaves K unchanged.
            KFactor = KFactor * KCorrection
            ' Density is read from the first connected pipe at index 2 of its static density
            ' output. The same pipe's area is used for the velocity below.
            Density = PipeObj(FirstPipe).OutputRhoStatic(2)

            Select Case ValveType
                ' A flow control valve uses its own set point as the flow: volumetric directly, or
                ' mass divided by density. Every other valve type uses mdot / density.
                Case 2
                    If ControlType = 0 Then
                        If UnitsExist(ControlUnits) Then
                            VolFlow = ControlValue * Convert_To_CFS(ControlUnits)
                        End If
                    ElseIf ControlType = 1 Then
                        If UnitsExist(ControlUnits) And Density > 0 Then
                            VolFlow = ControlValue * Convert_To_lbm_s(ControlUnits) / Density
                        End If
                    End If
                Case Else
                    If Density > 0 Then
                        VolFlow = mdot / Density
                    End If
            End Select

            ' Zero or negative flow, such as reverse mdot, leaves the velocity at 0, so the
            ' function returns 0.
            If VolFlow > 0 And FirstPipe > 0 Then
                Velocity = VolFlow / PipeObj(FirstPipe).Area(diaChangeEnum.diaSolver)
            End If

            If Velocity > 0 And Density > 0 Then
                ' This is K * density / 2 * velocity^2 times a fixed factor. For example, K 2,
                ' density 62.4 and velocity 10 give 6240 before the factor is applied.
                GetFullOpenDP = KFactor * Density / 2 * Velocity ^ 2 * 0.0002158399718807119
            Else
                GetFullOpenDP = 0
            End If
        End If
    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If EXE_Mode Then On Error Resume Next
        Dim FieldNum As Integer
        Dim DataString As String
        Dim NumCommas As Integer

        RemoveNonCustomData = InString

        ' Field 4 is blanked only for valve types 0 and 1. Fields 5, 6 and 9 are always blanked.
        If ValveType <= 1 Then
            RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, 4, sepTypeEnum.SepTypeComma)
        End If
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, 5, sepTypeEnum.SepTypeComma)
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, 6, sepTypeEnum.SepTypeComma)
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, 9, sepTypeEnum.SepTypeComma)

        DataString = mvarOpenPctInfo.BuildDataSetData(True)
        NumCommas = CInt(CountCharacterOccurence(DataString, ","))

        ' The remaining fields sit after the open-percent data set, so their positions shift with
        ' its comma count. With 5 commas, 26 + 5 + 1 - 13 = 19, so fields 19, 20, 21 and 22 are
        ' blanked.
        FieldNum = 26 + NumCommas + 1
        FieldNum = FieldNum - 6 - 7
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, FieldNum, sepTypeEnum.SepTypeComma)
        FieldNum = 27 + NumCommas + 1
        FieldNum = FieldNum - 6 - 7
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, FieldNum, sepTypeEnum.SepTypeComma)
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, FieldNum + 1, sepTypeEnum.SepTypeComma)
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, FieldNum + 2, sepTypeEnum.SepTypeComma)
    End Function

    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        If EXE_Mode Then On Error Resume Next
        Dim NumLines As Integer
        Dim i As Integer
        Dim StartLine As Integer

        ' -2 clears the list, resetting the count and resizing both arrays to 0..10.
        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        ' Any other negative value is count mode: the scan starts at 1 and only counts. Otherwise
        ' the scan resumes after the index the caller passed back.
        If PrevLineNumber < 0 Then
            StartLine = 1
        Else
            StartLine = PrevLineNumber + 1
        End If

        ' Past the end, the function returns 0 and an empty string. The caller stops when 0 comes
        ' back, and an empty list counts as 0.
        If StartLine > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        NumLines = 0
        For i = StartLine To mvarNumPropDefs
            ' A ReturnStatus of 2 matches every entry; otherwise the status must match exactly. A
            ' status of 0 reads as Undefined and any other value as Defined.
            If mvarPropDefStatus(i) = ReturnStatus Or ReturnStatus = 2 Then
                If PrevLineNumber < 0 Then
                    NumLines = NumLines + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(i)
                    ElseIf mvarPropDefStatus(i) = 0 Then
                        DefinedString = mvarPropDefString(i) & " = Undefined"
                    Else
                        DefinedString = mvarPropDefString(i) & " = Defined"
                    End If
                    PrevLineNumber = i
                    Exit For
                End If
            ElseIf i = mvarNumPropDefs And PrevLineNumber >= 0 Then
                PrevLineNumber = 0
                DefinedString = ""
            End If
        Next i

        ' In count mode the number of matches is returned in PrevLineNumber. For example, 3
        ' matching entries return 3.
        If PrevLineNumber < 0 Then
            PrevLineNumber = NumLines
            DefinedString = ""
        End If
    End Sub

End Class
