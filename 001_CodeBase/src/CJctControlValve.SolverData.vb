' Prepares a control valve's solver-side values from its user input and moves them back again.
' SetupInitialSolverData converts the setpoint into internal units, derives the fully open Cv from
' the loss input, and resets failure state. SetupTransientData then seeds transient state and
' junction flow from the parent junction's model status, and it overwrites the failure actions
' that SetupInitialSolverData copied. SteadyTransientConsistent checks that the transient setpoint
' and override curves start at the steady values and that repeating curves close on themselves.
' The transfer methods and GetSolverValueInUserUnits swap values between solver fields and the
' user-facing ControlValue, using getDensity whenever a volumetric flow has to become a mass flow
' or back.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Xml.Serialization
Imports DevExpress.XtraBars

Partial Friend Class CJctControlValve

    ' Valve types (ValveType): pressure reducing (PRV), pressure sustaining (PSV), flow control
    ' (FCV) and pressure drop control (PDCV).
    Private Const ACTIVESTEADYVALVE As Integer = 0
    ''' <summary>
    ''' ValveType values run 0 to 3. Every Select Case on ValveType below branches on these four.
    ''' </summary>
    Private Const ACTIVETHROTTLEVALVE As Integer = 1
    Private Const ACTIVECONTROLVALVE As Integer = 2
    Private Const ACTIVEPRESSUREREDUCINGVALVE As Integer = 3

    ' Control types (ControlType): a flow control valve holds volumetric (0) or mass (1) flow; the
    ' pressure valves hold a pressure (1).
    Private Const FLOW_BASED As Integer = 0
    Private Const FLMASSFLOW_BASED As Integer = 1
    ''' <summary>
    ''' FLMASSFLOW_BASED and PRESS_BASED are both 1, so ControlType 1 means mass flow for an
    ''' ACTIVECONTROLVALVE and pressure for the other valve types. Which meaning applies always
    ''' depends on ValveType.
    ''' </summary>
    Private Const PRESS_BASED As Integer = 1

    ' Loss types (LossType): Cv, K factor and Kv.
    Private Const KCVTABLE As Integer = 0
    Private Const K_FACTOR As Integer = 1
    ''' <summary>
    ''' The LossType values are not contiguous (0, 1, 7). Any other value falls to Case Else in
    ''' SetupInitialSolverData and gives FullyOpenCV = -1.
    ''' </summary>
    Private Const KVTABLE As Integer = 7

    ' Ends of the valve (pipe connection 1 is upstream, 2 downstream) and the side getDensity reads.
    Private Const UPSTREAM_JUNCTION_NODE As Integer = 1
    Private Const DOWNSTREAM_JUNCTION_NODE As Integer = 2
    Private Const DENSITY_EITHER As Integer = 0
    Private Const DENSITY_UPSTREAM As Integer = 1
    Private Const DENSITY_DOWNSTREAM As Integer = 2

    ' Failure actions: 0 opens the valve, any other value closes it.
    Private Const ALLOW_FLOW As Integer = 0
    Private Const BLOCK_FLOW As Integer = 1

    ' Special conditions (SpecialCondition, TransientSpecialCondition).
    Private Const NO_SPECIAL_CONDITION As Integer = 0
    ''' <summary>
    ''' SetupInitialSolverData and SetupTransientData treat any TransientSpecialCondition of 1 or
    ''' more as a special condition that suppresses the junction's own transient data.
    ''' </summary>
    Private Const ALWAYS_CLOSED_NEVER_FAIL As Integer = 1
    Private Const ALWAYS_OPEN_NEVER_FAIL As Integer = 2
    Private Const TRANS_VALVE_NO_SPECIAL_CONDITION As Integer = 0

    ' Transient start (AbsoluteTime): 0 the simulation start time, 1 elapsed time from zero.
    Private Const ABSOLUTE_TIME As Integer = 0
    Private Const ELAPSED_TIME As Integer = 1

    ''' <summary>
    ''' This is the default GSCParameter. The transfer methods and GetSolverValueInUserUnits act
    ''' only when the parameter equals this value.
    ''' </summary>
    Private Const NO_GSC_SET As Integer = 0
    Private Const UNITS_TIME As Integer = TIME_UNITS


    'after failure
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        ' Builds the solver copies of the user input, in internal units, before a run. It converts
        ' the setpoint for the valve type, derives FullyOpenCV, sets up transient flags when the
        ' analysis is XTS, and resets all failure state. The setpoint fields are written only when
        ' the inner ControlType case matches, so an unmatched ControlType leaves the previous
        ' steady value in place.
        Dim FlowDensity As Single
        Dim PAmbient As Single
        Dim KFromCV As Single
        Dim PipeIndex As Integer

        'convert to internal units for user input data
        Select Case ValveType
            Case ACTIVESTEADYVALVE
                Select Case ControlType
                    Case PRESS_BASED
                        ' Type 0 evaluates ambient pressure at the downstream end's elevation and
                        ' type 1 at the upstream end. GetSolverValueInUserUnits makes the same
                        ' choice when converting back, so the round trip uses the same ambient
                        ' value.
                        PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(DOWNSTREAM_JUNCTION_NODE), 0)
                        PressureControlSteady = ConvertPressure(ControlValue, ControlUnits, "", PAmbient)
                End Select
                ' The solver value is copied from the steady value whether or not the inner case
                ' ran, so the solver always starts from the steady setpoint.
                PressureControlSolver = PressureControlSteady 'unsteady
            Case ACTIVETHROTTLEVALVE
                Select Case ControlType
                    Case PRESS_BASED
                        PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(UPSTREAM_JUNCTION_NODE), 0)
                        PressureControlSteady = ConvertPressure(ControlValue, ControlUnits, "", PAmbient)
                End Select
                PressureControlSolver = PressureControlSteady 'unsteady
            Case ACTIVECONTROLVALVE
                Select Case ControlType
                    Case FLOW_BASED
                        ' For volumetric control, the steady target is stored as a mass flow: the
                        ' volume in CFS times density. For example, if Convert_To_CFS returns 0.1
                        ' for the units and ControlValue is 10, that gives 1 CFS, and a density of
                        ' 62.4 gives 62.4. The conversion is skipped when the density is not
                        ' positive or the units are missing.
                        FlowDensity = getDensity(DENSITY_EITHER)
                        If FlowDensity > 0 And UnitsExist(ControlUnits) Then
                            FlowControlSteady = ControlValue * Convert_To_CFS(ControlUnits) * FlowDensity
                        End If
                        ' The volumetric solver value is set even when the mass-flow conversion
                        ' above was skipped. TransferXTSAndGSCValuesToSolver later updates this
                        ' same field through FlowControlVolFlowSet.
                        mvarFlowControlVolFlowSolver = ControlValue * Convert_To_CFS(ControlUnits)
                    Case FLMASSFLOW_BASED
                        FlowControlSteady = ControlValue * Convert_To_lbm_s(ControlUnits)
                End Select
                FlowControlSolver = FlowControlSteady 'unsteady
            Case ACTIVEPRESSUREREDUCINGVALVE
                Select Case ControlType
                    Case PRESS_BASED
                        ' A pressure-drop setpoint is converted as a differential ("psid") with
                        ' ambient passed as -1. GetSolverValueInUserUnits reverses it with
                        ' Convert_From_psid and no ambient.
                        PressureControlSteady = ConvertPressure(ControlValue, ControlUnits, "psid", -1.0!)
                End Select
                PressureControlSolver = PressureControlSteady 'unsteady
        End Select

        Select Case LossType
            Case KCVTABLE
                ' A CvKvFromTable of 0 takes the single FullOpenLoss value. Otherwise the opening
                ' table is interpolated at 100% open in Y group 1.
                If CvKvFromTable = 0 Then
                    FullyOpenCV = FullOpenLoss
                Else
                    FullyOpenCV = OpenPctInfo.GetInterpolatedValue(100.0!, 1, True, False, 0) 'already converted by this time
                End If
            Case KVTABLE
                If CvKvFromTable = 0 Then
                    ' A Kv input is always turned into Cv, so FullyOpenCV is in Cv whichever table
                    ' type was chosen.
                    FullyOpenCV = Kv_To_Cv(FullOpenLoss)
                Else
                    FullyOpenCV = Kv_To_Cv(OpenPctInfo.GetInterpolatedValue(100.0!, 1, True, False, 0)) 'already converted by this time
                End If
            Case K_FACTOR
                PipeIndex = JctObj(ParentJctIndex).PipeIndex(UPSTREAM_JUNCTION_NODE) 'need pipe index to go from K to Cv
                KFromCV = FullOpenLoss
                ' A zero K cannot produce a Cv, so -1 is stored as the "no fully open Cv" marker.
                ' The same marker is used for unknown loss types.
                If KFromCV = 0 Then
                    FullyOpenCV = -1
                Else
                    FullyOpenCV = Cv_From_K_Arrow(ParentJctIndex, -1.0!, True) 'already converted by this time
                End If
            Case Else
                FullyOpenCV = -1
        End Select 'might not use depending upon others

        ' The divide runs only for a positive Cv, so the -1 marker is never scaled. For example, a
        ' Cv of 100 with a DesignFactor of 4 becomes 100 / 2 = 50.
        If FullyOpenCV > 0 Then FullyOpenCV = FullyOpenCV / (JctObj(ParentJctIndex).DesignFactor ^ 0.5) 'if design factor is used then designf=kf.

        'transient
        If SolverType = analysisTypeEnum.analysisTypeTransientXTS Then
            ' A special condition switches off the transient. Otherwise TransientExists depends
            ' only on whether the Y data in group 1 of the first data set varies.
            If TransientSpecialCondition >= 1 Then
                TransientExists = False
            Else
                TransientExists = mvarTransientData(0).YDataVaries(1)
            End If
            ' For ModelStatus 1 and 2, a special condition or an empty data set forces
            ' TransientState 9 or 8. SetupTransientData repeats this same check after it assigns
            ' its own states.
            Select Case JctObj(ParentJctIndex).ModelStatus
                Case 1
                    If TransientSpecialCondition >= 1 Or mvarTransientData(0).NumDataPoints = 0 Then
                        TransientState = 9
                    End If
                Case 2
                    If TransientSpecialCondition >= 1 Or mvarTransientData(0).NumDataPoints = 0 Then
                        TransientState = 8
                    End If
            End Select
            StartIndex = 0
        End If

        'variables beginning with mvar do not need index
        ValveFailed = False
        ValveAddedPressure = False
        ValveFailureTime = 0
        SolverFailureState = 0
        FailureActionInletSolver = FailureActionInlet
        FailureActionOutletSolver = FailureActionOutlet

        ' set loss factors 
        UpdateLossFactor(diaChangeEnum.diaInputReduced)

    End Sub
    Public Sub SetupOverrideData()
        ' With no override units, the override solver value is zeroed. Otherwise it is left
        ' exactly as it was.
        If Not UnitsExist(OverrideUnits) Then
            OverrideControlSolver = 0
        End If
    End Sub
    ''' <summary>
    ''' Seeds the transient starting state. It reads the stagnation pressures the connected pipes
    ''' already hold at the valve, sets TransientState and LastCv from the parent junction's
    ''' ModelStatus, and can preset the junction flow. It then resets the start indices and assigns
    ''' fixed failure actions per valve type.
    ''' </summary>
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

        Dim amap1 As Integer
        Dim cAmapDP As Single
        Dim PressInitUp As Single
        Dim PressInitDown As Single

        amap1 = JctObj(ParentJctIndex).PipeIndex(UPSTREAM_JUNCTION_NODE)
        ' The upstream pipe is read at its end 2 and the downstream pipe at its end 1, so both
        ' pressures are taken at the valve faces.
        PressInitUp = PipeObj(amap1).OutputPressureStag(DOWNSTREAM_JUNCTION_NODE)
        amap1 = JctObj(ParentJctIndex).PipeIndex(DOWNSTREAM_JUNCTION_NODE)
        PressInitDown = PipeObj(amap1).OutputPressureStag(UPSTREAM_JUNCTION_NODE)

        cAmapDP = PressInitUp - PressInitDown
        ' LastCv of -1 marks "not yet calculated". ModelStatus 1, 5, 3 and 4 replace it with 0,
        ' while statuses 0, 2 and 6 leave it at -1.
        LastCv = -1 'not yet calculated
        Select Case JctObj(ParentJctIndex).ModelStatus
            Case 0
                TransientState = 0
            Case 1, 5
                TransientState = 2
                LastCv = 0
            Case 3, 4
                TransientState = 0
                LastCv = 0
                'many valves have steady flow set
                If UnitsExist(ControlUnits) Then
                    Select Case ValveType
                        Case ACTIVECONTROLVALVE
                            Select Case ControlType
                                Case FLOW_BASED
                                Case Else
                                    JctObj(ParentJctIndex).FlowJct = ControlValue * Convert_To_lbm_s(ControlUnits)
                            End Select
                    End Select
                Else
                    JctObj(ParentJctIndex).FlowJct = 0
                End If
            ' Statuses 2 and 6 seed the flow the same way as 3 and 4, but they set TransientState
            ' 1 and keep LastCv at -1.
            Case 2, 6
                TransientState = 1
                If UnitsExist(ControlUnits) Then
                    Select Case ValveType
                        Case ACTIVECONTROLVALVE
                            Select Case ControlType
                                Case FLOW_BASED
                                Case Else
                                    JctObj(ParentJctIndex).FlowJct = ControlValue * Convert_To_lbm_s(ControlUnits)
                            End Select
                    End Select
                Else
                    JctObj(ParentJctIndex).FlowJct = 0
                End If
            ' Statuses 7 to 11 keep the TransientState already held.
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
        End Select
        TransientStartTime = 0
        'determine start time

        Select Case JctObj(ParentJctIndex).ModelStatus
            Case 1
                If TransientSpecialCondition >= 1 Or mvarTransientData(0).NumDataPoints = 0 Then
                    TransientState = 9
                End If
            Case 2
                If TransientSpecialCondition >= 1 Or mvarTransientData(0).NumDataPoints = 0 Then
                    TransientState = 8
                End If
        End Select

        ' These fixed actions replace the user's failure actions copied in SetupInitialSolverData.
        ' Valve type 3 has no case and keeps the copied values.
        Select Case ValveType
            Case ACTIVESTEADYVALVE
                FailureActionInletSolver = ALLOW_FLOW
                FailureActionOutletSolver = BLOCK_FLOW
            Case ACTIVETHROTTLEVALVE
                FailureActionInletSolver = BLOCK_FLOW
                FailureActionOutletSolver = ALLOW_FLOW
            Case ACTIVECONTROLVALVE
                FailureActionInletSolver = ALLOW_FLOW
                FailureActionOutletSolver = ALLOW_FLOW
        End Select
        StartIndexOpening = 0
        StartIndexClosing = 0
        StartIndex = 0

    End Sub
    ''' <summary>
    ''' Returns True unless the transient input contradicts the steady input, and fills ErrorMessage
    ''' with the reason. Every early exit before the setpoint checks leaves the result True.
    ''' ErrorMessage is cleared only after the first two exits. The local ControlType string hides
    ''' the class's ControlType inside this function and holds only a label used in messages.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean

        Dim TimeOfTheOverride As Single
        Dim TimeOfTheSetpoint As Single
        Dim SetpointDiffersAtStart As Boolean
        Dim FirstValue As Single
        Dim ControlType As String
        Dim LastValue As Single
        Dim SetpointValue As Single
        Dim OverrideValue As Single
        Dim StartTime As Single

        SteadyTransientConsistent = True
        If Not ShowTransientFeatures() Then Exit Function
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function
        ErrorMessage = ""
        ' AlwaysControl is the one early exit that returns False.
        If Me.AlwaysControl Then
            SteadyTransientConsistent = False
            ErrorMessage = "The special condition 'Always Control - Never Fail' is not relevant for transient models and cannot be used."
            Exit Function
        End If
        Select Case ParentObj.SpecialCondition
            Case ALWAYS_OPEN_NEVER_FAIL, ALWAYS_CLOSED_NEVER_FAIL
                Exit Function
        End Select
        'check if no data, then exit
        If Not UnitsExist(ControlUnits) Or Me.TransientData(0).NumDataPoints = 0 Then
            Exit Function
        End If
        'check for different start/stop data regardless of user or demand

        If Me.TransientSpecialCondition = TRANS_VALVE_NO_SPECIAL_CONDITION Then 'no gsc or user special conditions
            Select Case ValveType
                Case ACTIVESTEADYVALVE, ACTIVETHROTTLEVALVE
                    ControlType = "pressure/head"
                Case ACTIVECONTROLVALVE
                    ControlType = "flow rate"
                Case ACTIVEPRESSUREREDUCINGVALVE
                    ControlType = "pressure/head drop"
            End Select
            ' Absolute curves are compared with ControlValue, and their units must match the first
            ' Y group's units exactly. Percentage curves must instead start at 100.
            If Me.PctDependentValues = 0 Then
                SetpointValue = Me.ControlValue
                If ControlUnits <> Me.TransientData(0).YUnits(1) Then
                    SteadyTransientConsistent = False
                    ErrorMessage = "The units for setpoint differ for the steady-state " & AddParen(ControlUnits, False) & " and transient data " & AddParen(Me.TransientData(0).YUnits(1), False) & " for this control valve. Review the input in control valve junction window."
                    Exit Function
                End If
            Else
                SetpointValue = 100.0#
            End If
            TimeOfTheSetpoint = 0
            ' With absolute time, the curve is sampled at the simulation start time converted to
            ' the preferred time units. With elapsed time, it is sampled at 0. In both cases the
            ' result is compared with NearRealNumbers using 0.999.
            Select Case Me.AbsoluteTime
                Case ABSOLUTE_TIME
                    TimeOfTheSetpoint = TransientControl.StartTimeSeconds * GetConversionFactor(UNITS_TIME, "seconds", ParameterData.PreferredUnits(UNITS_TIME)) 'use actual start time, not zero
                    FirstValue = Me.TransientData(0).GetInterpolatedValue(TimeOfTheSetpoint, 1, True, False, 0)
                    If Not NearRealNumbers(SetpointValue, FirstValue, 0.999) Then
                        SetpointDiffersAtStart = True
                    End If
                Case Is >= ELAPSED_TIME
                    TimeOfTheSetpoint = 0
                    FirstValue = Me.TransientData(0).GetInterpolatedValue(0.0!, 1, True, False, 0) 'xdata is zero for elapsed times.
                    If Not NearRealNumbers(SetpointValue, FirstValue, 0.999) Then
                        SetpointDiffersAtStart = True
                    End If
            End Select
            If SetpointDiffersAtStart Then
                If Me.PctDependentValues = 0 Then
                    ErrorMessage = "Steady-state " & ControlType & " is " & FormatStandard(SetpointValue, True) & "."
                    ErrorMessage = ErrorMessage & vbCrLf & "Initial transient " & ControlType & " is " & FormatStandard(FirstValue, True) & "."
                Else
                    ErrorMessage = "Initial transient " & ControlType & " percentage should be 100%, but is specified as " & FormatStandard(FirstValue, True) & "%."
                End If
                ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage
                ' The start-time note is added only when the first X point differs from a nonzero
                ' simulation start, which explains a likely cause of the mismatch.
                If Me.AbsoluteTime = ABSOLUTE_TIME Then
                    StartTime = TransientControl.StartTimeSeconds * GetConversionFactor(UNITS_TIME, "seconds", ParameterData.PreferredUnits(UNITS_TIME))
                    If StartTime <> Me.TransientData(0).XValue(1) And StartTime <> 0 Then
                        ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & Me.TransientData(0).XValue(1).ToString & " " & ParameterData.PreferredUnits(UNITS_TIME) & ") is different than simulation start time (" & StartTime.ToString & " " & ParameterData.PreferredUnits(UNITS_TIME) & ")."
                    End If
                End If
            Else
                ' The repeat check runs only when the start value matched. It requires the first
                ' and last Y points of group 1 to agree, using 0.99999.
                If Me.RepeatTransient(0) Then 'and specified unsteady data
                    FirstValue = Me.TransientData(0).YValue(1, 1)
                    LastValue = Me.TransientData(0).YValue(Me.TransientData(0).NumDataPoints, 1)
                    If Not NearRealNumbers(FirstValue, LastValue, 0.99999) Then
                        SetpointDiffersAtStart = True
                        ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                        ErrorMessage = ErrorMessage & vbCrLf
                        ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(FirstValue, True) & "."
                        ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(LastValue, True) & "."
                    End If
                End If
            End If

            SteadyTransientConsistent = Not SetpointDiffersAtStart
        End If

        ' The override curve in Y group 2 is checked only when the setpoint checks passed,
        ' overrides are enabled and the data set has exactly two Y groups. If the setpoint block
        ' was skipped, the flag is still False and this check can run.
        If Not SetpointDiffersAtStart And UseControlValveOverrides And Me.TransientData(0).NumYGroups = 2 Then
            If (ParentObj.TransientSpecialCondition = TRANS_VALVE_NO_SPECIAL_CONDITION) And Me.TransientData(0).YDataVaries(2) And (ParentObj.SpecialCondition = NO_SPECIAL_CONDITION) Then 'I don't need to check the steady state because if the GSC is set, this junction's transient data is not used
                ' The override uses the same rules as the setpoint: an absolute value against
                ' OverrideValue, or 100 for percentage data. No units comparison is made here.
                If Me.PctDependentValues = 0 Then
                    OverrideValue = Me.OverrideValue
                Else
                    OverrideValue = 100.0!
                End If
                Select Case Me.AbsoluteTime
                    Case ABSOLUTE_TIME
                        TimeOfTheOverride = TransientControl.StartTimeSeconds * GetConversionFactor(UNITS_TIME, "seconds", ParameterData.PreferredUnits(UNITS_TIME)) 'use actual start time, not zero
                        FirstValue = Me.TransientData(0).GetInterpolatedValue(TimeOfTheOverride, 2, True, False, 0)
                        If Not NearRealNumbers(OverrideValue, FirstValue, 0.999) Then
                            SetpointDiffersAtStart = True
                        End If
                    Case Is >= ELAPSED_TIME
                        TimeOfTheOverride = 0
                        FirstValue = Me.TransientData(0).GetInterpolatedValue(0.0!, 2, True, False, 0) 'xdata is zero for elapsed times.
                        If Not NearRealNumbers(OverrideValue, FirstValue, 0.999) Then
                            SetpointDiffersAtStart = True
                        End If
                End Select
                If SetpointDiffersAtStart Then
                    If Me.PctDependentValues = 0 Then
                        ErrorMessage = "Steady-state override value is " & FormatStandard(OverrideValue, True) & "."
                        ErrorMessage = ErrorMessage & vbCrLf & "Initial override transient is " & FormatStandard(FirstValue, True) & "."
                    Else
                        ErrorMessage = "Initial override transient percentage should be 100%, but is specified as " & FormatStandard(FirstValue, True) & "%."
                    End If
                    ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage
                    If Me.AbsoluteTime = ABSOLUTE_TIME Then
                        StartTime = TransientControl.StartTimeSeconds * GetConversionFactor(UNITS_TIME, "seconds", ParameterData.PreferredUnits(UNITS_TIME))
                        If StartTime <> Me.TransientData(0).XValue(1) And StartTime <> 0 Then
                            ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & Me.TransientData(0).XValue(1).ToString & " " & ParameterData.PreferredUnits(UNITS_TIME) & ") is different than simulation start time (" & StartTime.ToString & " " & ParameterData.PreferredUnits(UNITS_TIME) & ")."
                        End If
                    End If
                Else
                    ' A repeating override curve must end where it starts, compared with the same
                    ' 0.99999 tolerance as the setpoint curve.
                    If Me.RepeatTransient(0) Then
                        'override does not change
                        FirstValue = Me.TransientData(0).YValue(1, 2)
                        LastValue = Me.TransientData(0).YValue(Me.TransientData(0).NumDataPoints, 2)
                        If Not NearRealNumbers(FirstValue, LastValue, 0.99999) Then
                            SetpointDiffersAtStart = True
                            ErrorMessage = "The override transient is specified to repeat, but the first and last data points are different."
                            ErrorMessage = ErrorMessage & vbCrLf
                            ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(FirstValue, True) & "."
                            ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(LastValue, True) & "."
                        End If
                    End If
                End If
                ' The override result overwrites the earlier True. It runs only when the setpoint
                ' checks had not already failed.
                SteadyTransientConsistent = Not SetpointDiffersAtStart
            End If
        End If

    End Function
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = NO_GSC_SET, Optional ByRef ValueToSet As Single = 0)
        'transfers from XTS data set to solver values. Used for all transient types of analysis and for global steady-state conditions
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            ' Only the default GSCParameter writes anything. Mass flow goes to FlowControlSolver,
            ' volumetric flow goes only to the volumetric solver field, and all pressure types go
            ' to PressureControlSolver. ValueToSet is stored without any unit conversion.
            Select Case GSCParameter
                Case NO_GSC_SET
                    Select Case ValveType
                        Case ACTIVECONTROLVALVE
                            Select Case ControlType
                                Case FLMASSFLOW_BASED
                                    FlowControlSolver = ValueToSet
                                Case Else
                                    FlowControlVolFlowSet(ValueToSet, diaChangeEnum.diaSolver)
                            End Select
                        Case ACTIVETHROTTLEVALVE, ACTIVESTEADYVALVE, ACTIVEPRESSUREREDUCINGVALVE
                            PressureControlSolver = ValueToSet
                    End Select
            End Select
        End If


    End Sub
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = NO_GSC_SET, Optional ByRef ResetFlag As Boolean = False)
        Dim VolFlow As Single
        Dim Density As Single
        'transfer solver values to user-- used for global steady-state conditions
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case NO_GSC_SET
                    ' A non-reset call saves ControlValue and then replaces it with the solver
                    ' value in user units, and a reset call restores the saved value. The calls
                    ' must alternate, because a second non-reset call would save the replaced
                    ' value and lose the original.
                    If Not ResetFlag Then
                        mvarStoredControlValue = ControlValue
                        ControlValue = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter, "", 0)
                    Else
                        ControlValue = mvarStoredControlValue
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Converts the active solver setpoint back into ControlUnits, returns the units in ReturnUnits
    ''' and the internal value in SolverValue. For example, a mass flow of 62.4 with a density of
    ''' 62.4 gives SolverValue = 1 CFS before Convert_From_CFS. The result is 0 with empty units
    ''' when XTS data is absent, GSCParameter is not the default, or no inner case matches.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = NO_GSC_SET, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        Dim VolFlow As Single
        Dim Density As Single
        'transfer solver values to user-- used for global steady-state conditions and for transient
        ReturnUnits = ""
        Select Case solverValueType
            Case solverValueTypeEnum.solverValueTypeXTS
                ' The XTS branch returns values only when the transient exists. Otherwise it
                ' returns 0 with empty units.
                If Me.TransientExists Then
                    ReturnUnits = ControlUnits
                    Select Case ValveType
                        Case ACTIVECONTROLVALVE
                            Select Case ControlType
                                Case FLMASSFLOW_BASED
                                    SolverValue = FlowControlSolver
                                    GetSolverValueInUserUnits = SolverValue * Convert_from_lbm_s(ControlUnits)
                                Case FLOW_BASED
                                    ' The XTS branch divides by the average density of both ends,
                                    ' whereas the GSC branch divides by the upstream density
                                    ' alone.
                                    SolverValue = FlowControlSolver / getDensity(DENSITY_EITHER)
                                    GetSolverValueInUserUnits = SolverValue * Convert_From_CFS(ControlUnits)
                            End Select
                        Case ACTIVESTEADYVALVE
                            Select Case ControlType
                                Case PRESS_BASED
                                    SolverValue = PressureControlSolver
                                    Dim PAmbient As Single
                                    PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(DOWNSTREAM_JUNCTION_NODE), 0)
                                    GetSolverValueInUserUnits = ConvertPressure(SolverValue, "", ControlUnits, PAmbient)
                            End Select
                        Case ACTIVETHROTTLEVALVE
                            Select Case ControlType
                                Case PRESS_BASED
                                    SolverValue = PressureControlSolver
                                    Dim PAmbient As Single
                                    PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(UPSTREAM_JUNCTION_NODE), 0)
                                    GetSolverValueInUserUnits = ConvertPressure(SolverValue, "", ControlUnits, PAmbient)
                            End Select
                        Case ACTIVEPRESSUREREDUCINGVALVE
                            Select Case ControlType
                                Case PRESS_BASED
                                    SolverValue = PressureControlSolver
                                    GetSolverValueInUserUnits = SolverValue * Convert_From_psid(ControlUnits)
                            End Select
                    End Select
                End If
            Case solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case NO_GSC_SET
                        ReturnUnits = ControlUnits
                        Select Case ValveType
                            Case ACTIVECONTROLVALVE
                                Select Case ControlType
                                    Case FLMASSFLOW_BASED
                                        SolverValue = FlowControlSolver
                                        GetSolverValueInUserUnits = SolverValue * Convert_from_lbm_s(ControlUnits)
                                    Case FLOW_BASED
                                        SolverValue = FlowControlSolver / getDensity(DENSITY_UPSTREAM)
                                        GetSolverValueInUserUnits = SolverValue * Convert_From_CFS(ControlUnits)
                                End Select
                            Case ACTIVESTEADYVALVE
                                Select Case ControlType
                                    Case PRESS_BASED
                                        SolverValue = PressureControlSolver
                                        Dim PAmbient As Single
                                        PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(DOWNSTREAM_JUNCTION_NODE), 0)
                                        GetSolverValueInUserUnits = ConvertPressure(SolverValue, "", ControlUnits, PAmbient)
                                End Select
                            Case ACTIVETHROTTLEVALVE
                                Select Case ControlType
                                    Case PRESS_BASED
                                        SolverValue = PressureControlSolver
                                        Dim PAmbient As Single
                                        PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(UPSTREAM_JUNCTION_NODE), 0)
                                        GetSolverValueInUserUnits = ConvertPressure(SolverValue, "", ControlUnits, PAmbient)
                                End Select
                            Case ACTIVEPRESSUREREDUCINGVALVE
                                Select Case ControlType
                                    Case PRESS_BASED
                                        SolverValue = PressureControlSolver
                                        GetSolverValueInUserUnits = SolverValue * Convert_From_psid(ControlUnits)
                                End Select
                        End Select
                End Select
        End Select
    End Function
    Public Sub FlowControlVolFlowSet(ByVal vdata As Double, Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        ' diaInput writes the input value and diaSolver writes the solver value. Any other change
        ' type stores nothing.
        Select Case diaChangeType

            Case diaChangeEnum.diaInput
                mvarFlowControlVolFlow = vdata
            Case diaChangeEnum.diaSolver
                mvarFlowControlVolFlowSolver = vdata
        End Select

    End Sub
    Public ReadOnly Property FlowControlVolFlow(Optional ByVal DataType As diaChangeEnum = diaChangeEnum.diaSolver) As Single
        Get

            ' The reduced variants read the same fields as their plain counterparts, and the
            ' default reads the solver value.
            Select Case DataType

                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    FlowControlVolFlow = mvarFlowControlVolFlow
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    FlowControlVolFlow = mvarFlowControlVolFlowSolver
            End Select

        End Get

    End Property
    ''' <summary>
    ''' Reads static density at the valve faces: end 2 of the upstream pipe and end 1 of the
    ''' downstream pipe. Only the requested side or sides are evaluated. A missing pipe or a
    ''' non-positive density falls back to 0.07, so each side that is evaluated is positive. A
    ''' Location outside 0 to 2 returns 0.
    ''' </summary>
    Public Function getDensity(Optional ByRef Location As Integer = DENSITY_EITHER) As Single
        Dim RhoUp As Single
        Dim RhoDown As Single
        Dim PipeIndex As Integer
        RhoUp = 0
        RhoDown = 0

        If Location = DENSITY_EITHER Or Location = DENSITY_UPSTREAM Then
            If JctObj(ParentJctIndex).NumberOfPipes > 0 Then 'user could add ? 0
                PipeIndex = 0
                ' A stored pipe index is used only if it is nonzero and within MaxPipeIndex.
                ' Otherwise the index is resolved from the pipe number through PipeIndexFromTag,
                ' and 0 means no pipe was found.
                If JctObj(ParentJctIndex).PipeIndex(UPSTREAM_JUNCTION_NODE) <> 0 And MaxPipeIndex >= JctObj(ParentJctIndex).PipeIndex(UPSTREAM_JUNCTION_NODE) Then
                    PipeIndex = JctObj(ParentJctIndex).PipeIndex(UPSTREAM_JUNCTION_NODE)
                ElseIf JctObj(ParentJctIndex).PipeNumber(UPSTREAM_JUNCTION_NODE) <> 0 Then
                    PipeIndex = PipeIndexFromTag(JctObj(ParentJctIndex).PipeNumber(UPSTREAM_JUNCTION_NODE))
                End If
                If PipeIndex <> 0 Then
                    RhoUp = PipeObj(PipeIndex).OutputRhoStatic(DOWNSTREAM_JUNCTION_NODE) 'factors---could adjust vol flowrate to downstream pressure and temperature
                End If
            End If
            If RhoUp <= 0 Then
                RhoUp = 0.07!
            End If
        End If
        If Location = DENSITY_EITHER Or Location = DENSITY_DOWNSTREAM Then
            If JctObj(ParentJctIndex).NumberOfPipes > 0 Then 'user could add ? 0
                PipeIndex = 0
                If JctObj(ParentJctIndex).PipeIndex(DOWNSTREAM_JUNCTION_NODE) <> 0 And MaxPipeIndex >= JctObj(ParentJctIndex).PipeIndex(DOWNSTREAM_JUNCTION_NODE) Then
                    PipeIndex = JctObj(ParentJctIndex).PipeIndex(DOWNSTREAM_JUNCTION_NODE)
                ElseIf JctObj(ParentJctIndex).PipeNumber(DOWNSTREAM_JUNCTION_NODE) <> 0 Then
                    PipeIndex = PipeIndexFromTag(JctObj(ParentJctIndex).PipeNumber(DOWNSTREAM_JUNCTION_NODE))
                End If
                If PipeIndex <> 0 Then
                    RhoDown = PipeObj(PipeIndex).OutputRhoStatic(UPSTREAM_JUNCTION_NODE) 'factors---could adjust vol flowrate to downstream pressure and temperature
                End If
            End If
            If RhoDown <= 0 Then
                RhoDown = 0.07!
            End If
        End If

        Select Case Location
            Case DENSITY_EITHER
                ' The averaged value is the one SetupInitialSolverData and the XTS conversion use
                ' to turn volumetric flow into mass flow.
                getDensity = Avg_S(RhoUp, RhoDown)
            Case DENSITY_UPSTREAM
                getDensity = RhoUp
            Case DENSITY_DOWNSTREAM
                getDensity = RhoDown
        End Select

    End Function
    Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            ' Every method in this class uses only index 0, reading Y group 1 for the setpoint and
            ' Y group 2 for the override.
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
            ' When the valve is attached to a junction (ParentJctIndex > 0), the value is mirrored
            ' to that junction so both hold the same special condition. With index 0 only the
            ' valve's own copy changes.
            mvarTransientSpecialCondition = Value
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property
    Public Property OpenPctInfo() As CRawDataSet
        Get
            ' This opening table is interpolated at 100% open to derive FullyOpenCV when
            ' CvKvFromTable is nonzero.
            OpenPctInfo = mvarOpenPctInfo
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarOpenPctInfo = Value
        End Set
    End Property
End Class
