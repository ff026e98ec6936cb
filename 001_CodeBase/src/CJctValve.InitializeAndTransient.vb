' Keeps a valve junction's type data: default setup of its loss, curve-fit, open-percent,
' loss-multiplier and transient tables, a Cv-to-area lookup over the open-percent table, and a
' transient update of the solver loss value. InitializeJctType must run first, because it creates
' the CRawDataSet objects that the clearing, lookup, transient and report routines then read
' through With blocks. The two transient tables and their event fields are indexed 0 and 1 and
' chosen by AbsoluteTime: 0 is time-based, 1 is a single event, and 2 and 3 are dual events.
' SteadyTransientConsistent checks these tables against the steady input, and GetTransientTextData
' writes them out as tab-separated text.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List.Util

Partial Friend Class CJctValve
#Region "Variable Declarations"
	'************* Pressure/flow units global variables ***************

	'******* Transient Related Values

	'******* Event/Transition Related Variables

	'********** Optimization Options Data ***************

	'******* Storage for values that determine type data needed

#End Region

	''' <summary>
	''' Looks up an area for a given Cv in the open-percent table, reading Y group 1 as the Cv axis
	''' and Y group 2 as the area. Several cases return GetSpecialOutputFlags(3, False) instead: too
	''' little data, a Cv not above the GetSpecialOutputFlags(0, True) threshold, or no bracketing
	''' pair.
	''' </summary>
	Public Function GetAreaFromCV(ByRef LocalCV As Single) As Single
        If EXE_Mode Then
            ' In EXE_Mode runtime errors skip to the next statement, so a failing step does not
            ' raise out of the lookup.
            On Error Resume Next
        End If
        With mvarOpenPctInfo
            ' Fewer than two valid group-1 values cannot define a segment to interpolate on.
            If .NumValidYDataPoints(1) < 2 Then
                GetAreaFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            If LocalCV < GetSpecialOutputFlags(0, True) Then
                GetAreaFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            Dim q As Integer
            Dim NumPoints As Integer = .NumDataPoints
            ' The arrays are used from index 1 to q and index 0 is left unused, so NumPoints + 1
            ' slots fit every row.
            Dim x1() As Single = New Single(NumPoints) {}
            Dim y1() As Single = New Single(NumPoints) {}
            q = 0
            For i As Integer = 1 To NumPoints
                ' Only rows where both Cv and area exceed the threshold are kept, packed in table
                ' order, and q counts them.
                If .YValue(i, 1) > GetSpecialOutputFlags(0, True) And .YValue(i, 2) > GetSpecialOutputFlags(0, True) Then
                    q = q + 1
                    x1(q) = .YValue(i, 1)
                    y1(q) = .YValue(i, 2)
                End If
            Next i

            ' The filter can drop rows, so the count is checked again on the kept pairs.
            If q < 2 Then
                GetAreaFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            ' A Cv that NearRealNumbers, with tolerance 0.99999, finds near the first or last kept
            ' Cv returns that row's area directly, with no interpolation.
            If NearRealNumbers(LocalCV, x1(1), 0.99999) = True Then
                GetAreaFromCV = y1(1)
                Exit Function
            End If
            If NearRealNumbers(LocalCV, x1(q), 0.99999) = True Then
                GetAreaFromCV = y1(q)
                Exit Function
            End If
            Dim IndexToRight As Integer = -1
            Dim IndexToLeft As Integer = -1
            ' Below the first Cv the first two rows are used, and above the last Cv the last two,
            ' so the result is extrapolated from the end segment. Inside the range the search
            ' takes the first Cv larger than LocalCV as the right end, which assumes the kept Cv
            ' values ascend. Example: kept pairs (10, 2), (20, 4), (40, 9) and LocalCV 25 give
            ' left 2 and right 3, so Interpolate_Y receives 25, 20, 40, 4, 9.
            If LocalCV < x1(1) Then
                IndexToLeft = 1
                IndexToRight = 2
            ElseIf LocalCV > x1(q) Then
                IndexToLeft = q - 1
                IndexToRight = q
            Else
                For i As Integer = 2 To q
                    If LocalCV < x1(i) Then
                        IndexToLeft = i - 1
                        IndexToRight = i
                        Exit For
                    End If
                Next i
            End If
            ' If the search finds no Cv above LocalCV, both indices stay at -1 and the fallback
            ' value is returned rather than indexing the arrays with -1.
            If IndexToLeft < 1 Then
                GetAreaFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If
            GetAreaFromCV = Interpolate_Y(LocalCV, x1(IndexToLeft), x1(IndexToRight), y1(IndexToLeft), y1(IndexToRight))
        End With
    End Function

    ''' <summary>
    ''' With TerminateObject the open-percent table reference is dropped. Otherwise its data is
    ''' emptied and it is rebuilt with three Y groups and all units set to None, the same shape
    ''' InitializeJctType gives it.
    ''' </summary>
    Public Sub ClearAllOpenPctData(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject = True Then
            mvarOpenPctInfo = Nothing
        Else
            With mvarOpenPctInfo
                .ClearAllXYData()
                .ResetNumYGroups(3)
                .XUnits = "None"
                .YUnits(1) = "None"
                .YUnits(2) = "None"
                .YUnits(3) = "None"
            End With
        End If
    End Sub

	''' <summary>
	''' Follows the same pattern for the loss-multiplier table, which has eight Y groups. Both
	''' multiplier values return to 1 in either branch, so clearing never leaves a scaling in
	''' effect.
	''' </summary>
	Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
		If TerminateObject = True Then
			mvarLossMultipliers = Nothing
		Else
			With mvarLossMultipliers
				.ClearAllXYData()
				.ResetNumYGroups(8)
				.XUnits = "None"
				.YUnits(1) = "None"
				.YUnits(2) = "None"
				.YUnits(3) = "None"
				.YUnits(4) = "None"
				.YUnits(5) = "None"
				.YUnits(6) = "None"
				.YUnits(7) = "None"
				.YUnits(8) = "None"
			End With
		End If
        mvarLossMultiplierValue = 1.0#
        mvarCdAMultiplierValue = 1.0#
	End Sub
	Public Sub TransferNonCustomJctType(ByRef CustJct As CCustomJct)
        If EXE_Mode Then
            On Error Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Sets every property of a new valve to its default. It hands the type name, the maximum pipe
    ''' count and special condition 0 back through the ByRef arguments. It also creates fresh
    ''' loss-multiplier, open-percent and transient table objects, so any data the old objects held
    ''' is replaced.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadFlag = False
        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0
        '******************************************************************************
        '*               Change this section if the exit option changes
        '******************************************************************************
        ExitType = 0
        ' LossType 1 is the K factor, 0 is Cv and 7 is Kv, as the loss-type cases in
        ' SteadyTransientConsistent and GetTransientTextData show.
        LossType = 1
        '******************************************************************************
        PressureType = ParameterData.PressureType
        PressureUnits = "None"
        FlowType = ParameterData.FlowType
        FlowUnits = "None"
        MaxGraphX = -1.0#
        CurveFitType = 1
        NumCurveFitConsts = 5
        ' Five curve-fit constants, indices 0 to 4, all set to zero.
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        Dim i As Integer
        For i = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(i) = 0.0#
        Next i
        BackPressureType = ParameterData.PressureType
        BackPressure = 0.0#
        BackPressureUnits = "None"
        BackTemperature = 0.0#
        BackTemperatureUnits = "None"
        RestrictedArea = 0.0#
        RestrictedAreaUnits = "None"
        Darby3KLossType = -1
        EquivLengthLossType = -1
        LossValueUser = -1.0#
        LossValueUser2 = -1.0#
        LossValueUser3 = -1.0#
        mvarBaseAreaType = 0
        mvarBaseAreaValue = 0.0#
        mvarBaseAreaUnits = "None"
        mvarBaseAreaSqFt = 0.0#
        SpecialLossType = 0
        CvKvFromTable = 0
        ValveSource = valveSourceEnum.valveSourceUser
        AddLossID = 0
        AddLossIndex = 0
        IDUnits = "None"
        FD = 0.0!
        FL = 0.0!
        ID = 0.0#
        RedPortType = 15
        PortDia = 0.0#
        InletAngle = 0.0#
        OutletAngle = 0.0#
        RedPortUnits = "None"
        AngleSame = True
        UseRedPortLoss = False
        XTUser = 0.0#
        mvarLossMultipliers = New CRawDataSet
        With mvarLossMultipliers
            .ResetNumYGroups(8)
            .XUnits = "None"
            .YUnits(1) = "None"
            .YUnits(2) = "None"
            .YUnits(3) = "None"
            .YUnits(4) = "None"
            .YUnits(5) = "None"
            .YUnits(6) = "None"
            .YUnits(7) = "None"
            .YUnits(8) = "None"
        End With
        mvarLossMultiplierValue = 1.0#
		mvarCdAMultiplierValue = 1.0#

        mvarOpenPctInfo = New CRawDataSet
        With mvarOpenPctInfo
            .ResetNumYGroups(3)
            .XUnits = "None"
            .YUnits(1) = "None"
            .YUnits(2) = "None"
            .YUnits(3) = "None"
        End With
        mvarOptimizeFlag = 0
        ClearConstraints()
        JctCostDBDesc = "NA"
        RefDensityType = refdensityEnum.NoCorrection
        RefDensityUserUnits = "None"
        Dim j As Integer
        ' Each transient table gets one Y group, with X in the preferred units at index 24, the
        ' units SteadyTransientConsistent converts the start time into from seconds. The event
        ' parameter, operator, locations and objects all start at -1.
        For j = 0 To 1
            mvarTransientData(j) = New CRawDataSet
            With mvarTransientData(j)
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
            End With
            mvarEventParameter(j) = -1
            mvarEventOperator(j) = -1
            mvarEventValueUnits(j) = "None"
            mvarEventFirstLocation(j) = -1
            mvarEventFirstObject(j) = -1
            mvarEventSecondLocation(j) = -1
            mvarEventSecondObject(j) = -1
        Next j
        PctDependentValues = 0
        TransientSpecialCondition = 0
        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0
        ' AbsoluteTime 0 selects the time-based transient, so TransientUpdate reads table 0
        ' directly rather than an event table.
        AbsoluteTime = 0
        GroveFlexflowUsed = False
        JctHasPipeValues = False
        ' These capability flags enable restricted area, constraints, events, cost data, special
        ' condition and transient data for this junction type, and disable pipe values, transient
        ' data in the output file and reference pressure.
        JctHasRestrictedArea = True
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
    ''' The loss value (in the valve's loss type: Cv, Kv or K) of the first transient table at the
    ''' simulation time, or, with events, of the table of the last event taken (the junction's
    ''' TransEventFlag) from that event's time (none yet: the steady value), or its percent of the
    ''' steady value. A Cv or Kv of 0 or a K below 0 closes the valve for the step, as its Special
    ''' Condition Closed does (SpecialConditionSolver 1, IsJctClosed); a value above opens it.
    ''' </summary>
    Public Sub TransientUpdate()
        Dim Value As Single
        Dim n As Integer
        ' With time-based data n stays 0. With events n is TransEventFlag - 1, so flag 0 gives -1
        ' and exits, flag 1 picks table 0 and flag 2 picks table 1.
        If AbsoluteTime <> 0 Then n = JctObj(ParentJctIndex).TransEventFlag - 1
        If Not TransientExists Or n < 0 Then Exit Sub
        ' Table n is read together with its own repeat flag and the junction's EventStartTime.
        Value = SolveMod.TransientTableValue(mvarTransientData(n), RepeatTransient(n), JctObj(ParentJctIndex).EventStartTime)
        If PctDependentValues = 0 Then
            mvarSolverLossValue = Value
        Else
            ' Percent mode scales the steady solver loss: a steady Cv of 50 and a table value of
            ' 80 give 40.
            mvarSolverLossValue = mvarSteadyLossValueSolver * Value / 100
        End If
        ' Loss types other than 0, 1 and 7 leave SpecialConditionSolver as it was.
        Select Case LossType
            Case 0, 7
                JctObj(ParentJctIndex).SpecialConditionSolver = If(mvarSolverLossValue <= 0, 1, 0)
            Case 1
                JctObj(ParentJctIndex).SpecialConditionSolver = If(mvarSolverLossValue < 0, 1, 0)
        End Select
    End Sub

	''' <summary>
	''' Checks three things: the first transient table starts at the steady loss value (or 100
	''' percent of it), a repeated table ends where it starts, and percent mode is not used on a
	''' closed valve. Returns True when no check fails; on failure it fills ErrorMessage with text
	''' for the user.
	''' </summary>
	Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
		Dim SteadyValue As Single
		Dim TransientError As Boolean
		Dim InterpValue As Single
		Dim TransientTolerance As Single

        TransientTolerance = 0.999
        SteadyTransientConsistent = True
        TransientError = False
        ' The first three early exits return True without clearing ErrorMessage, so the caller's
        ' text is left as it was; the later checks clear it first.
        If mvarUserLossValue < 0.0# Or mvarTransientData(0).NumDataPoints = 0 Then Exit Function
        If ShowTransientFeatures() = False Then Exit Function
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function
        ErrorMessage = ""
        If Me.TransientSpecialCondition Then Exit Function

        ' A valve closed by Special Condition 1 is expected to start its transient at Cv or Kv 0,
        ' or at K -1, and both percent branches choose the same value. Otherwise the expected
        ' start is the user loss in absolute mode, or 100 in percent mode.
        If ParentObj.SpecialCondition = 1 Then
            If Me.PctDependentValues = 0 Then
                Select Case Me.LossType
                    Case 0, 7 '---> Cv, Kv Loss Type - Closed valve is Cv=0
                        SteadyValue = 0.0#
                    Case 1 '---> K-Factor Loss Type - Closed valve is K=-1
                        SteadyValue = -1.0#
                End Select
            Else
                Select Case Me.LossType
                    Case 0, 7 '---> Cv, Kv Loss Type - Closed valve is Cv=0
                        SteadyValue = 0.0#
                    Case 1 '---> K-Factor Loss Type - Closed valve is K=-1
                        SteadyValue = -1.0#
                End Select
            End If
        Else
            If Me.PctDependentValues = 0 Then
                SteadyValue = mvarUserLossValue
            Else
                SteadyValue = 100.0#
            End If
        End If

        '--->  Determine accuracy off specified transient information
        Dim TimeToCheck As Single = 0.0#
        ' Time-based data is compared at the simulation start time, converted from seconds into
        ' the table's time units. Event data is compared at time 0, where an event table starts.
        ' Only Y group 1 of table 0 is interpolated, and a false NearRealNumbers result at
        ' tolerance 0.999 marks an error.
        Select Case AbsoluteTime
            Case 0
                TimeToCheck = (TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", ParameterData.PreferredUnits(24)))
                InterpValue = Me.TransientData(0).GetInterpolatedValue(TimeToCheck, 1, True, False, 0)
                If NearRealNumbers(SteadyValue, InterpValue, TransientTolerance) = False Then
                    TransientError = True
                End If
            Case Is >= 1
                TimeToCheck = 0.0#
                InterpValue = Me.TransientData(0).GetInterpolatedValue(TimeToCheck, 1, True, False, 0)
                If NearRealNumbers(SteadyValue, InterpValue, TransientTolerance) = False Then
                    TransientError = True
                End If
        End Select

        ' The message names the loss quantity for the current LossType and shows both the expected
        ' steady value and the value read from the table; LossType values other than 0, 1 and 7
        ' add none of these lines.
        If TransientError = True Then
            If Me.PctDependentValues = 0 Then
                If ParentObj.SpecialCondition = 1 Then
                    ErrorMessage = "Steady-state valve state is closed."
                Else
                    If LossType = 0 Then
                        ErrorMessage = "Steady-state Cv is " & FormatStandard(SteadyValue, True) & "."
                    ElseIf LossType = 7 Then
                        ErrorMessage = "Steady-state Kv is " & FormatStandard(SteadyValue, True) & "."
                    ElseIf LossType = 1 Then
                        ErrorMessage = "Steady-state K Factor is " & FormatStandard(SteadyValue, True) & "."
                    End If
                End If
                If LossType = 0 Then
                    ErrorMessage = ErrorMessage & vbCrLf & "Initial transient Cv is " & FormatStandard(InterpValue, True) & "."
                ElseIf LossType = 7 Then
                    ErrorMessage = ErrorMessage & vbCrLf & "Initial transient Kv is " & FormatStandard(InterpValue, True) & "."
                ElseIf LossType = 1 Then
                    ErrorMessage = ErrorMessage & vbCrLf & "Initial transient K Factor is " & FormatStandard(InterpValue, True) & "."
                End If
            Else
                If ParentObj.SpecialCondition = 1 Then
                    ErrorMessage = "Steady-state valve state is closed."
                    If LossType = 0 Then
                        ErrorMessage = ErrorMessage & vbCrLf & "Initial transient Cv percentage should be 0%."
                    ElseIf LossType = 7 Then
                        ErrorMessage = ErrorMessage & vbCrLf & "Initial transient Kv percentage should be 0%."
                    ElseIf LossType = 1 Then
                        ErrorMessage = ErrorMessage & vbCrLf & "Initial transient K Factor percentage should be set to -1 to represent a closed valve."
                    End If
                Else
                    If LossType = 0 Then
                        ErrorMessage = "Initial transient Cv percentage should be 100%, but is specified as " & FormatStandard(InterpValue, True) & "%."
                    ElseIf LossType = 7 Then
                        ErrorMessage = "Initial transient Kv percentage should be 100%, but is specified as " & FormatStandard(InterpValue, True) & "%."
                    ElseIf LossType = 1 Then
                        ErrorMessage = "Initial transient K Factor percentage should be 100%, but is specified as " & FormatStandard(InterpValue, True) & "%."
                    End If
                End If
            End If
            ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage
            ' For time-based data a note is added when the table's first time differs from a
            ' nonzero simulation start time, which points to a table starting at another time as
            ' the cause of the mismatch.
            If AbsoluteTime = 0 Then
                TimeToCheck = (TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", ParameterData.PreferredUnits(24)))
                If TimeToCheck <> Me.TransientData(0).XValue(1) And TimeToCheck <> 0.0# Then
                    ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & (Me.TransientData(0).XValue(1)).ToString & " " & ParameterData.PreferredUnits(24) & ") is different than simulation start time (" & TimeToCheck.ToString & " " & ParameterData.PreferredUnits(24) & ")."
                End If
            End If
        Else
            ' These checks form one ElseIf chain, so only the first that applies runs: a repeated
            ' first table, else a repeated second table when AbsoluteTime is 2 or more, else
            ' percent mode on a closed valve.
            If Me.RepeatTransient(0) = True Then
                Dim FirstPoint, LastPoint As Single
                ' A repeating table must end on the value it starts with, compared with the same
                ' 0.999 tolerance.
                FirstPoint = Me.TransientData(0).YValue(1, 1)
                LastPoint = Me.TransientData(0).YValue(Me.TransientData(0).NumDataPoints, 1)
                If NearRealNumbers(FirstPoint, LastPoint, TransientTolerance) = False Then
                    TransientError = True
                    ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                    ErrorMessage = ErrorMessage & vbNewLine
                    ErrorMessage = ErrorMessage & vbNewLine
                    ErrorMessage = ErrorMessage & "The first data point is " & FormatStandard(FirstPoint, True) & "."
                    ErrorMessage = ErrorMessage & vbNewLine
                    ErrorMessage = ErrorMessage & "The last data point is " & FormatStandard(LastPoint, True) & "."
                End If
            ElseIf Me.RepeatTransient(1) = True And AbsoluteTime >= 2 Then
                Dim FirstPoint, LastPoint As Single
                FirstPoint = Me.TransientData(1).YValue(1, 1)
                LastPoint = Me.TransientData(1).YValue(Me.TransientData(1).NumDataPoints, 1)
                If NearRealNumbers(FirstPoint, LastPoint, TransientTolerance) = False Then
                    TransientError = True
                    ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
                    ErrorMessage = ErrorMessage & vbNewLine
                    ErrorMessage = ErrorMessage & vbNewLine
                    ErrorMessage = ErrorMessage & "The first data point is " & FormatStandard(FirstPoint, True) & "."
                    ErrorMessage = ErrorMessage & vbNewLine
                    ErrorMessage = ErrorMessage & "The last data point is " & FormatStandard(LastPoint, True) & "."
                End If
            ElseIf Me.PctDependentValues = 1 And ParentObj.SpecialCondition = 1 Then
                TransientError = True
                ErrorMessage = "The valve is closed (using a Special Condition) and the transient is specified"
                ErrorMessage = ErrorMessage & " as a percentage of steady-state. Since the steady-state condition is closed"
                ErrorMessage = ErrorMessage & " the steady-state is undefined. This operation is not allowed."
                ErrorMessage = ErrorMessage & vbNewLine
                ErrorMessage = ErrorMessage & vbNewLine
                ErrorMessage = ErrorMessage & "It is recommended that you change the transient to use Absolute Values."
            End If
        End If
        SteadyTransientConsistent = Not TransientError

    End Function
    ''' <summary>
    ''' Builds a text listing of the transient tables. It returns an empty string when neither
    ''' table's first Y group varies.
    ''' </summary>
    Public Function GetTransientTextData() As String
        Dim TmpStr As String = ""
        Dim AlternateTransientStart As Integer
        Dim TransientCount As Integer

        If (mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1)) Then
            TmpStr = GlobalMod.JctObj(ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:"
            If Me.TransientSpecialCondition = 1 Then
                TmpStr = TmpStr & vbNewLine & vbTab & "Transient Special Condition set - transient data will be ignored"
            End If
            If Me.PctDependentValues = 1 Then
                TmpStr = TmpStr & vbNewLine & vbTab & "Dependent values are a percent of steady-state values"
            End If
            AlternateTransientStart = 0
            TransientCount = 0
            ' Time-based and single-event data list only table 0. Dual-event modes 2 and 3 raise
            ' TransientCount to 1, so table 1 is also listed under its own heading. A table whose
            ' values do not vary is skipped.
            Select Case AbsoluteTime
                Case 0
                    TmpStr = TmpStr & vbNewLine & vbTab & "Time Data"
                Case 1
                    TmpStr = TmpStr & vbNewLine & vbTab & "Single Event Transient Data"
                Case 2
                    TmpStr = TmpStr & vbNewLine & vbTab & "First Event of Cyclic Dual Event Transient Data"
                    TransientCount = 1
                Case 3
                    TmpStr = TmpStr & vbNewLine & vbTab & "First Event of Sequential Dual Event Transient Data"
                    TransientCount = 1
            End Select
            For i As Integer = AlternateTransientStart To TransientCount
                If mvarTransientData(i).YDataVaries(1) Then
                    If i = 1 Then
                        TmpStr = TmpStr & vbNewLine
                        Select Case AbsoluteTime
                            Case 2
                                TmpStr = TmpStr & vbNewLine & vbTab & "Second Event of Cyclic Dual Event Transient Data"
                            Case 3
                                TmpStr = TmpStr & vbNewLine & vbTab & "Second Event of Sequential Dual Event Transient Data"
                        End Select
                    End If

                    If AbsoluteTime >= 1 Then
                        TmpStr = TmpStr & vbNewLine & vbTab & "Event Parameter: " & GetEventText(mvarEventParameter(i), False)
                        ' The event parameter's type decides the location lines: -1 is one pipe
                        ' end, -2 is two pipe ends, and 1 to 3 is a junction. A location of 1
                        ' prints inlet, and any other value prints outlet.
                        Select Case EventParameterType(mvarEventParameter(i))
                            Case -1
                                TmpStr = TmpStr & vbNewLine & vbTab & "Event Location: Pipe " & ToSTR(mvarEventFirstObject(i))
                                If mvarEventFirstLocation(i) = 1 Then
                                    TmpStr = TmpStr & " inlet"
                                Else
                                    TmpStr = TmpStr & " outlet"
                                End If
                            Case -2
                                TmpStr = TmpStr & vbNewLine & vbTab & "Event First Location: Pipe " & ToSTR(mvarEventFirstObject(i))
                                If mvarEventFirstLocation(i) = 1 Then
                                    TmpStr = TmpStr & " inlet"
                                Else
                                    TmpStr = TmpStr & " outlet"
                                End If
                                TmpStr = TmpStr & vbNewLine & vbTab & "Event Second Location: Pipe " & ToSTR(mvarEventSecondObject(i))
                                If mvarEventSecondLocation(i) = 1 Then
                                    TmpStr = TmpStr & " inlet"
                                Else
                                    TmpStr = TmpStr & " outlet"
                                End If
                            Case 1, 2, 3
                                TmpStr = TmpStr & vbNewLine & vbTab & "Event Location: Junction " & ToSTR(mvarEventFirstObject(i))
                        End Select

                        TmpStr = TmpStr & vbNewLine & vbTab & "Event Criteria: "
                        ' Numeric parameters print the operator, value and units. Parameters 10, 8
                        ' and 9 print a valve-state text instead, with the second argument True
                        ' only for 10.
                        Select Case mvarEventParameter(i)
                            Case 0, 1, 2, 3, 4, 5, 6, 7, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30
                                TmpStr = TmpStr & GetOperatorText(mvarEventOperator(i)) & " " & ToSTR(mvarEventValue(i)) & " " & mvarEventValueUnits(i)
                            Case 10
                                TmpStr = TmpStr & GetValveStateText(mvarEventOperator(i), True)
                            Case 8, 9
                                TmpStr = TmpStr & GetValveStateText(mvarEventOperator(i), False)
                        End Select
                    End If
                    If Me.LossType = 0 Then
                        TmpStr = TmpStr & vbNewLine & vbTab & "Time" & vbTab & "Cv"
                    ElseIf Me.LossType = 7 Then
                        TmpStr = TmpStr & vbNewLine & vbTab & "Time" & vbTab & "Kv"
                    ElseIf Me.LossType = 1 Then
                        TmpStr = TmpStr & vbNewLine & vbTab & "Time" & vbTab & "K"
                    End If
                    If Me.PctDependentValues = 1 Then
                        TmpStr = TmpStr & " " & AddParen("Percent of Steady Value", False)
                    End If
                    ' Each row holds the time and the group-1 value, tab-separated, read from
                    ' 1-based indices.
                    For j As Integer = 1 To mvarTransientData(i).NumDataPoints
                        TmpStr = TmpStr & vbNewLine & vbTab & ToSTR(mvarTransientData(i).XValue(j)) & vbTab & ToSTR(mvarTransientData(i).YValue(j, 1))
                    Next j
                    If mvarRepeatTransient(i) = True Then
                        TmpStr = TmpStr & vbNewLine & vbTab & "Repeat data at end"
                    End If
                End If
            Next i
        End If
        GetTransientTextData = TmpStr
    End Function
    ''' <summary>
    ''' Constraint indices are 1-based; an index outside 1 to mvarNumConstraints is ignored without
    ''' error.
    ''' </summary>
    Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
        If Index > 0 And Index <= mvarNumConstraints Then mvarConstraintName(Index) = NewName
    End Sub

End Class
