' Holds the settings of a tank junction and moves values between the user's units and the
' solver's. SetupInitialSolverData fills the solver fields (surface pressure, pressure limits,
' temperature, the transient flag) from the user fields before a run. During a run,
' TransferXTSAndGSCValuesToSolver writes interpolated values into the solver fields.
' TransferSolverValuesToUser, through GetSolverValueInUserUnits, copies solver values back into
' the user fields, keeping the old user value in a stored field so that a later call with
' ResetFlag set can restore it. The other members check the transient input against the steady
' input, describe it as text, and give per-pipe loss and depth values.
Option Explicit On

Imports System.Math
Imports C1.C1Report

Partial Friend Class CJctTank

    ' Unit family of the transient data's time axis.
    Private Enum ElemParams
        Time = TIME_UNITS
    End Enum
	
    Public DepthUnits As String 'local definitions for storing the object information
    Public SurfacePressure As Single
    Public SurfacePressureUnits As String
    Public Density As Single
    Public DensityUnits As String
    Public Temperature As Single
    Public TemperatureUnits As String
    Public BalanceEnergy As Integer
    Public BalanceConcentration As Integer
    Public UsePipeElevation As Integer
    Public TankType As Integer
    Public LiquidSurfaceType As Integer
    Public LiquidElevation As Single
    Public LiquidElevationUnits As String
    Public KnownParametersInitially As Integer
    Public TankElevationBottom As Single
    Public TankElevationBottomUnits As String
    Public TankHeight As Single
    Public TankHeightUnits As String
    Public UseTankVolumeData As Integer
    ''' <summary>
    ''' Volume data table for the tank; it is reached only through this private field.
    ''' </summary>
    Private mvarTankVolumeData As CRawDataSet
    Public PolytropicConstant As Single
    Public PressureMax As Single
    Public PressureMaxUnits As String
    Public PressureMin As Single
    Public PressureMinUnits As String
    Public TankArea As Single
    Public TankAreaUnits As String
    Private mvarOptimizeFlag As Integer
    Public JctCostDBDesc As String
    ''' <summary>
    ''' Transient data sections: index 0 is the first or only event, and index 1 is the second event
    ''' of the dual-event modes (AbsoluteTime 2 or 3).
    ''' </summary>
    Private mvarTransientData() As CRawDataSet
    Public PctDependentValues As Integer
    ''' <summary>
    ''' Backing store for TransientSpecialCondition; the property setter keeps it at zero or above.
    ''' </summary>
    Private mvarTransientSpecialCondition As Integer
    ''' <summary>
    ''' Repeat flags for each transient section, indexed the same way as mvarTransientData.
    ''' </summary>
    Private mvarRepeatTransient() As Integer
    Public AbsoluteTime As Integer
    ''' <summary>
    ''' Event definition arrays, one entry per transient section (0 or 1), which
    ''' GetTransientTextData reads to describe the event.
    ''' </summary>
    Private mvarEventParameter() As Integer
    Private mvarEventOperator() As Integer
    Private mvarEventValue() As Single
    Private mvarEventValueUnits() As String
    Private mvarEventFirstLocation() As Integer
    Private mvarEventFirstObject() As Integer
    Private mvarEventSecondLocation() As Integer
    Private mvarEventSecondObject() As Integer
    Public TransientModel As Integer
    Public FluidName As String
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray
    Public TankDensity As Single
    'Class variables
    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasCostData As Boolean
    Public JctHasConstraints As Boolean
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    Public JctSupportsSpecialCondition As Boolean
    Public JctHasEvents As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctDirectionalType As Boolean
    Public JctSupportsReferencePressure As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public NumTransientOutput As Integer
    Public NumTransientDataTypes As Integer
    Private mvarEventFirstObjectIndex() As Integer
    Private mvarEventSecondObjectIndex() As Integer
    Public NumJctTypePopUpLines As Integer
    ''' <summary>
    ''' Hold the user values that TransferSolverValuesToUser replaced, so a call with ResetFlag set
    ''' can put them back; the XTS and GSC branches share these slots.
    ''' </summary>
    Private mvarStoredSurfacePressure As Single
    Private mvarStoredTemperature As Single
    'Solver variables
    Public SurfacePressureSteady As Single
    '----- Initialization Routine Variables -----
    Public TransientExists As Boolean
    Public BottomTankElevationFt As Single
    Public TankHeightFt As Single
    ''' <summary>
    ''' Per-pipe arrays below are read through properties that accept indexes 1 to NumJctTypePipes
    ''' only.
    ''' </summary>
    Private mvarResistanceIn() As Single
    Private mvarResistanceOut() As Single
    Public ResistanceDataExists As Boolean
    Public ParentJctIndex As Integer
    '----- Pipe Class Variables -----
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Private mvarK_In() As Single
    Private mvarK_Out() As Single
    Private mvarLossType() As Integer
    Private mvarR_D() As Single
    Private mvarPipeDepthElev() As Single
    Private mvarPipeDepthFt() As Single
    Private mvarPipeElevFt() As Single
    Private mvarLiquidElevationFt As Single
    Private mvarLiquidElevationPreviousTimeFt As Single
    Private mvarLiquidHeightFt As Single
    Private mvarLiquidHeightPreviousTimeFt As Single
    ''' <summary>
    ''' Surface pressure in solver units; SetupInitialSolverData seeds it and
    ''' TransferXTSAndGSCValuesToSolver may overwrite it during a run.
    ''' </summary>
    Public SurfacePressureSolver As Single
    Public SurfacePressureSolverPreviousTime As Single
    Public TemperatureSolver As Single
    Public TankAreaFt2 As Single
    Public IsReferencePressure As Boolean
    ''' <summary>
    ''' Both limits use -1 when no limit applies; SetupInitialSolverData sets this.
    ''' </summary>
    Public PressureMaxSolver As Single
    Public PressureMinSolver As Single
    '----- Solver Variables -----
    Public LastElevation As Single
    ''' <summary>
    ''' Class-level start index, reset to zero in SetupInitialSolverData; GetTransientTextData
    ''' declares a local of the same name, so that method does not change this field.
    ''' </summary>
    Public StartIndex As Integer
    Private mvarNumPropDefs As Integer 'number of property definitions
    Private mvarPropDefString() As String 'property definition code
    Private mvarPropDefStatus() As Integer 'property definition status
    Private mvarDataOrigin() As String 'data origin
    Private mvarDataOriginDisplay() As String 'data origin display string

    ''' <summary>
    ''' Copies solver values into the user fields, or restores them. Calling with ResetFlag False
    ''' first stores the current user value and writes the solver value in user units; a later call
    ''' with ResetFlag True writes the stored value back. With solverValueTypeAll, both the XTS
    ''' block and the GSC block can run. For pressure they share mvarStoredSurfacePressure, so the
    ''' GSC block stores the value that the XTS block has just written.
    ''' </summary>
    Public Overloads Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)

        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeXTS Then
            'XTS Values
            If TransientExists Then
                'Hold current value of surface pressure if this is a time-dependent simulation reset
                If ResetFlag = False Then
                    'Store the current value of surface pressure before XTS interpolation
                    mvarStoredSurfacePressure = SurfacePressure
                    SurfacePressure = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeXTS)
                Else
                    'This is a reset - set the surface pressure back to the value before XTS interpolation
                    SurfacePressure = mvarStoredSurfacePressure
                End If
            ElseIf ResetFlag = False Then
                mvarStoredSurfacePressure = SurfacePressure
                'Non-XTS, set user values to solver values
                SurfacePressure = UNITS.ConvertPressure(SurfacePressureSolver, "", SurfacePressureUnits, -1)
            Else
                SurfacePressure = mvarStoredSurfacePressure
            End If
        End If

        'GSC values
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            ' GSCParameter 1 selects pressure and 2 selects temperature; any other value,
            ' including the default 0, changes nothing here.
            Select Case GSCParameter
                Case 1 'Pressure
                    If ResetFlag = False Then
                        'Store the current value of surface pressure prior to GSC interpolation
                        mvarStoredSurfacePressure = SurfacePressure
                        SurfacePressure = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'This is a reset - restore the surface pressure which was stored during GSC interpolation
                        SurfacePressure = mvarStoredSurfacePressure
                    End If
                Case 2 'Temperature
                    If ResetFlag = False Then
                        'Store the current value of temperature prior to GSC interpolation
                        mvarStoredTemperature = Temperature
                        Temperature = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'This is a reset - restore the temperature which was stored during GSC interpolation
                        Temperature = mvarStoredTemperature
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Gives a solver value in user units. The raw solver value goes out through SolverValue and
    ''' the unit string through ReturnUnits. ReturnUnits is cleared first, so a case that matches
    ''' nothing (XTS without transient data, or a GSC parameter other than 1 or 2) returns 0 with
    ''' empty units. SolverValue is then left as the caller passed it.
    ''' </summary>
    Public Overloads Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        Dim ReturnValue As Single

        ReturnUnits = ""
        Select Case solverValueType
            Case solverValueTypeEnum.solverValueTypeXTS
                If TransientExists Then
                    SolverValue = SurfacePressureSolver
                    ReturnValue = UNITS.ConvertPressure(SolverValue, "", SurfacePressureUnits, -1)
                    ReturnUnits = SurfacePressureUnits
                End If
            Case solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case 1 'Pressure
                        SolverValue = SurfacePressureSolver
                        ' GSC pressure is converted using the ambient pressure at the parent
                        ' junction's first elevation. The XTS branch above passes -1 instead.
                        Dim tmpPamb As Single = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)
                        ReturnValue = UNITS.ConvertPressure(SolverValue, "", SurfacePressureUnits, tmpPamb)
                        ReturnUnits = SurfacePressureUnits
                    Case 2 'Temperature
                        SolverValue = TemperatureSolver
                        ReturnValue = UNITS.ConvertTemperature(SolverValue, "", TemperatureUnits)
                        ReturnUnits = TemperatureUnits
                End Select
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Fills the solver-side fields from the user input before a run. The empty unit string in the
    ''' UNITS calls is the form used here for solver-side values.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        'Set appropriate flows and pressures
        If KnownParametersInitially = 0 Then
            IsReferencePressure = True
        Else
            IsReferencePressure = False
        End If

        ' Mode 2 ignores the user's surface pressure and fixes it at 1 atm. Every other mode
        ' converts the user value, using the ambient pressure at the tank's initial liquid
        ' elevation.
        If KnownParametersInitially = 2 Then
            SurfacePressureSteady = UNITS.ConvertPressure(1, "atm", "", -1)
            SurfacePressureSolver = SurfacePressureSteady
        Else
            Dim PAmbAtGroundElevation As Single = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JTank.LiquidElevationFt(LiqLevelEnum.LiqLevelInitial), 0)
            SurfacePressureSteady = UNITS.ConvertPressure(SurfacePressure, SurfacePressureUnits, "", PAmbAtGroundElevation)
            SurfacePressureSolver = SurfacePressureSteady
        End If

        'Setup tank variables
        PressureMaxSolver = -1
        PressureMinSolver = -1
        If UnitsExist(PressureMaxUnits) Then
            PressureMaxSolver = UNITS.ConvertPressure(PressureMax, PressureMaxUnits, "", -1)
            'Convert pressure max of zero to -1
            If PressureMaxSolver = 0 Then
                PressureMaxSolver = -1
            End If
        End If

        If UnitsExist(PressureMinUnits) Then
            PressureMinSolver = UNITS.ConvertPressure(PressureMin, PressureMinUnits, "", -1)
        End If

        StartIndex = 0

        ' Any special condition of 1 or more turns transient effects off. Otherwise the flag comes
        ' from whether the first section's Y data varies; section 1 is not consulted.
        If TransientSpecialCondition >= 1 Then
            'No transient effects
            TransientExists = False
        Else
            TransientExists = mvarTransientData(0).YDataVaries(1)
        End If

        ' Without temperature units, TemperatureSolver keeps whatever value it already had.
        If UnitsExist(TemperatureUnits) Then
            TemperatureSolver = UNITS.ConvertTemperature(Temperature, TemperatureUnits, "")
        End If

        ' Starts the previous-time pressure equal to the current one, so the first step sees no
        ' change.
        SurfacePressureSolverPreviousTime = SurfacePressureSolver
    End Sub

    ''' <summary>
    ''' Has no body; calls return at once.
    ''' </summary>
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        'NOTE: this function is now depricated, in favor of InitializeCustomProperties function in classes
    End Sub

    ''' <summary>
    ''' Returns True unless the transient input disagrees with the steady input. It returns True
    ''' with ErrorMessage unchanged when section 0 has no points or the analysis is steady. It
    ''' returns True with ErrorMessage cleared when TransientSpecialCondition is not 0. Otherwise
    ''' ErrorMessage carries the reason.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        Dim vOrg, TransientStartTimeSeconds, vInitialTransientSteady, vInitialTransient, vLastPt As Single
        Dim InconsistentData As Boolean

        SteadyTransientConsistent = True
        If mvarTransientData(0).NumDataPoints = 0 Then Exit Function
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function

        ErrorMessage = ""

        'Good input and no analysis problems
        'Check for inconsistencies

        '***************************************************************************
        'Check initial values and values at time = 0 for equality
        '***************************************************************************

        If TransientSpecialCondition = 0 Then
            'Get initial value expected at time = 0
            Select Case TankType
                Case 0
                    Select Case TransientModel
                        Case 1
                            If PctDependentValues = 0 Then
                                vInitialTransientSteady = LiquidElevation
                            Else
                                vInitialTransientSteady = 100
                            End If
                        Case 2
                            If PctDependentValues = 0 Then
                                vInitialTransientSteady = SurfacePressure
                            Else
                                vInitialTransientSteady = 100
                            End If
                    End Select
                Case 1
                    If PctDependentValues = 0 Then
                        vInitialTransientSteady = SurfacePressure
                    Else
                        vInitialTransientSteady = 100
                    End If
                Case 2
                    If PctDependentValues = 0 Then
                        vInitialTransientSteady = PressureMax
                    Else
                        vInitialTransientSteady = 100
                    End If
            End Select

            'Get initial transient value at time = 0
            TransientStartTimeSeconds = 0
            Select Case AbsoluteTime

                ' The simulation start time is multiplied by the seconds-to-preferred-unit factor
                ' so it matches the time unit that the note below reports for the first X value.
                ' Example: a start time of 120 seconds with minutes as the preferred unit is
                ' looked up at 2.
                Case 0 'Time data
                    TransientStartTimeSeconds = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(ElemParams.Time, "seconds", COMPDATA.ParameterData.PreferredUnits(ElemParams.Time))
                    vInitialTransient = TransientData(0).GetInterpolatedValue(TransientStartTimeSeconds, 1, True, False, 0)
                    If NearRealNumbers(vInitialTransientSteady, vInitialTransient, 0.999) = False Then
                        InconsistentData = True
                    End If

                ' Event data always starts its own clock at zero, so the first value is read at
                ' time 0 whatever the simulation start time.
                Case Is >= 1 'Event data
                    TransientStartTimeSeconds = 0
                    vInitialTransient = TransientData(0).GetInterpolatedValue(TransientStartTimeSeconds, 1, True, False, 0)
                    If NearRealNumbers(vInitialTransientSteady, vInitialTransient, 0.999) = False Then
                        InconsistentData = True
                    End If
            End Select

            ' The message names the quantity through TransientModel, while the expected value was
            ' chosen through TankType. In percent mode one message covers every model.
            If InconsistentData Then
                If PctDependentValues = 0 Then
                    Select Case TransientModel
                        Case 1
                            ErrorMessage = "Steady-state surface elevation is " & FormatStandard(vInitialTransientSteady, True) & "."
                            ErrorMessage = ErrorMessage & vbCrLf & "Initial transient surface elevation is " & FormatStandard(vInitialTransient, True) & "."
                        Case 2
                            ErrorMessage = "Steady-state surface pressure is " & FormatStandard(vInitialTransientSteady, True) & "."
                            ErrorMessage = ErrorMessage & vbCrLf & "Initial transient surface pressure is " & FormatStandard(vInitialTransient, True) & "."
                        Case 3
                            ErrorMessage = "Steady-state relief pressure is " & FormatStandard(vInitialTransientSteady, True) & "."
                            ErrorMessage = ErrorMessage & vbCrLf & "Initial transient relief pressure is " & FormatStandard(vInitialTransient, True) & "."
                    End Select
                Else
                    ErrorMessage = "Initial transient surface elevation percentage should be 100%, but is specified as " & FormatStandard(vInitialTransient, True) & "%."
                End If
                ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage
                ' The note is added only for time data whose first X value differs from a nonzero
                ' simulation start time. It lets the user see that the mismatch may come from the
                ' two start times differing.
                If AbsoluteTime = 0 Then
                    TransientStartTimeSeconds = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(ElemParams.Time, "seconds", COMPDATA.ParameterData.PreferredUnits(ElemParams.Time))
                    If TransientStartTimeSeconds <> TransientData(0).XValue(1) And TransientStartTimeSeconds <> 0 Then
                        ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & TransientData(0).XValue(1).ToString() & " " & COMPDATA.ParameterData.PreferredUnits(ElemParams.Time) & ") is different than simulation start time (" & TransientStartTimeSeconds.ToString() & " " & COMPDATA.ParameterData.PreferredUnits(ElemParams.Time) & ")."
                    End If
                End If

            '***************************************************************************
            'Check for appropriate repeat syntax
            '***************************************************************************

            ElseIf RepeatTransient(0) Then
                'Check first and last values in first section
                vOrg = TransientData(0).YValue(1, 1)
                vLastPt = TransientData(0).YValue(TransientData(0).NumDataPoints, 1)
                ' Repeat endpoints are compared with a 0.99999 argument, against 0.999 for the
                ' initial-value check above.
                If NearRealNumbers(vOrg, vLastPt, 0.99999) = False Then
                    InconsistentData = True
                    ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                    ErrorMessage = ErrorMessage & vbCrLf
                    ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(vOrg, True) & "."
                    ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(vLastPt, True) & "."
                End If
            ElseIf RepeatTransient(1) And AbsoluteTime >= 2 Then
                'Check first and last values in second section
                vOrg = TransientData(1).YValue(1, 1)
                vLastPt = TransientData(1).YValue(TransientData(1).NumDataPoints, 1)
                If NearRealNumbers(vOrg, vLastPt, 0.99999) = False Then
                    InconsistentData = True
                    ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
                    ErrorMessage = ErrorMessage & vbCrLf
                    ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(vOrg, True) & "."
                    ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(vLastPt, True) & "."
                End If
            End If

            SteadyTransientConsistent = Not InconsistentData
        End If

    End Function

    ''' <summary>
    ''' Builds a readable listing of the transient input for display. It returns an empty string
    ''' unless section 0 or section 1 has varying Y data. For each section it writes a header and,
    ''' for event data, the event parameter, location and criteria. It then writes the column title
    ''' with units and every time/value pair.
    ''' </summary>
    Public Function GetTransientTextData() As String
        Dim tmpString As String = ""
        Dim StartIndex, EndIndex, SectionIndex, PointIndex As Integer

        If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Then
            'Construct and display string to reorient user
            tmpString = JctObj(ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:"
            If TransientSpecialCondition = 1 Then
                tmpString = tmpString & vbCrLf & vbTab & "Transient Special Condition set - transient data will be ignored"
            End If
            If PctDependentValues = 1 Then
                tmpString = tmpString & vbCrLf & vbTab & "Dependent values are a percent of steady-state values"
            End If
            ' Only AbsoluteTime 2 and 3 raise EndIndex to 1. Time data and single events list
            ' section 0 only, even if section 1 holds data.
            StartIndex = 0
            EndIndex = 0 'track for single event
            Select Case AbsoluteTime
                Case 0
                    tmpString = tmpString & vbCrLf & vbTab & "Time Data"
                Case 1
                    tmpString = tmpString & vbCrLf & vbTab & "Single Event Transient Data"
                Case 2
                    tmpString = tmpString & vbCrLf & vbTab & "First Event of Cyclic Dual Event Transient Data"
                    EndIndex = 1
                Case 3
                    tmpString = tmpString & vbCrLf & vbTab & "First Event of Sequential Dual Event Transient Data"
                    EndIndex = 1
            End Select
            For SectionIndex = StartIndex To EndIndex
                ' A section whose Y data does not vary is skipped entirely, with no header.
                If mvarTransientData(SectionIndex).YDataVaries(1) Then
                    If SectionIndex = 1 Then
                        tmpString = tmpString & vbCrLf
                        Select Case AbsoluteTime
                            Case 2
                                tmpString = tmpString & vbCrLf & vbTab & "Second Event of Cyclic Dual Event Transient Data"
                            Case 3
                                tmpString = tmpString & vbCrLf & vbTab & "Second Event of Sequential Dual Event Transient Data"
                        End Select
                    End If
                    If AbsoluteTime >= 1 Then
                        tmpString = tmpString & vbCrLf & vbTab & "Event Parameter: " & GetEventText(mvarEventParameter(SectionIndex), False)
                        ' EventParameterType decides the location text: -1 is one pipe end, -2 is
                        ' two pipe ends, and 1 to 3 is a junction. Other values print no location
                        ' line. A location flag of 1 reads as inlet, and any other value as
                        ' outlet.
                        Select Case EventParameterType(mvarEventParameter(SectionIndex))
                            Case -1 'Single pipe
                                tmpString = tmpString & vbCrLf & vbTab & "Event Location: Pipe " & ToSTR(mvarEventFirstObject(SectionIndex))
                                If mvarEventFirstLocation(SectionIndex) = 1 Then
                                    tmpString = tmpString & " inlet"
                                Else
                                    tmpString = tmpString & " outlet"
                                End If
                            Case -2 'Two pipes
                                tmpString = tmpString & vbCrLf & vbTab & "Event First Location: Pipe " & ToSTR(mvarEventFirstObject(SectionIndex))
                                If mvarEventFirstLocation(SectionIndex) = 1 Then
                                    tmpString = tmpString & " inlet"
                                Else
                                    tmpString = tmpString & " outlet"
                                End If
                                tmpString = tmpString & vbCrLf & vbTab & "Event Second Location: Pipe " & ToSTR(mvarEventSecondObject(SectionIndex))
                                If mvarEventSecondLocation(SectionIndex) = 1 Then
                                    tmpString = tmpString & " inlet"
                                Else
                                    tmpString = tmpString & " outlet"
                                End If
                            Case 1, 2, 3 'Junction
                                tmpString = tmpString & vbCrLf & vbTab & "Event Location: Junction " & ToSTR(mvarEventFirstObject(SectionIndex))
                        End Select
                        tmpString = tmpString & vbCrLf & vbTab & "Event Criteria: "
                        ' Parameters 0–7 and 11–30 print an operator, value and units. Parameters
                        ' 8 and 9 print a valve state with the flag False, and 10 with the flag
                        ' True. Any other parameter leaves "Event Criteria: " with nothing after
                        ' it.
                        Select Case mvarEventParameter(SectionIndex)
                            Case 0 To 7, 11 To 30

                                tmpString = tmpString & GetOperatorText(mvarEventOperator(SectionIndex)) & " " & ToSTR(mvarEventValue(SectionIndex)) & " " & mvarEventValueUnits(SectionIndex)

                            Case 8, 9
                                tmpString = tmpString & GetValveStateText(mvarEventOperator(SectionIndex), False)
                            Case 10

                                tmpString = tmpString & GetValveStateText(mvarEventOperator(SectionIndex), True)

                        End Select
                    End If

                    Select Case TransientModel
                        Case 0
                            tmpString = tmpString & vbCrLf & vbTab & "Time" & vbTab & "None "
                        Case 1
                            tmpString = tmpString & vbCrLf & vbTab & "Time" & vbTab & "Surface Elev. "
                        Case 2
                            tmpString = tmpString & vbCrLf & vbTab & "Time" & vbTab & "Surface Pressure "
                        Case 3
                            tmpString = tmpString & vbCrLf & vbTab & "Time" & vbTab & "Relief Pressure "
                    End Select
                    ' Absolute values are labelled with the unit that matches the model: the
                    ' junction's elevation units, the surface pressure units, or the maximum
                    ' pressure units for relief. Percent mode replaces the unit with a fixed
                    ' label.
                    If PctDependentValues = 0 Then
                        Select Case TransientModel
                            Case 0
                                tmpString = tmpString & "(None)"
                            Case 1
                                tmpString = tmpString & AddParen(JctObj(ParentJctIndex).ElevationUnits, False)
                            Case 2
                                tmpString = tmpString & AddParen(SurfacePressureUnits, False)
                            Case 3
                                tmpString = tmpString & AddParen(PressureMaxUnits, False)
                        End Select
                    Else
                        tmpString = tmpString & AddParen("Percent of Steady Value", False)
                    End If
                    For PointIndex = 1 To mvarTransientData(SectionIndex).NumDataPoints
                        tmpString = tmpString & vbCrLf & vbTab & ToSTR(mvarTransientData(SectionIndex).XValue(PointIndex)) & vbTab & ToSTR(mvarTransientData(SectionIndex).YValue(PointIndex, 1))
                    Next PointIndex
                    ' The repeat flag is an Integer compared with True, so the line is added only
                    ' when the stored value equals True converted to Integer.
                    If mvarRepeatTransient(SectionIndex) = True Then
                        tmpString = tmpString & vbCrLf & vbTab & "Repeat data at end"
                    End If
                End If
            Next SectionIndex
        End If

        GetTransientTextData = tmpString
    End Function

    ''' <summary>
    ''' Only the GSC branch writes anything, so a call with solverValueTypeXTS alone changes
    ''' nothing. GSCParameter 1 sets the solver surface pressure and 2 sets the solver temperature;
    ''' any other value is ignored.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
        'GSC values
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 1 'Pressure
                    SurfacePressureSolver = ValueToSet
                Case 2 'Temperature
                    TemperatureSolver = ValueToSet
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Default indexed access to the transient sections. The index goes straight into the array
    ''' with no range check, and Set replaces the section object itself.
    ''' </summary>
    Default Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal value As CRawDataSet)
            mvarTransientData(Index) = value
        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal value As Integer)
            mvarTransientSpecialCondition = value
            If mvarTransientSpecialCondition < 0 Then
                mvarTransientSpecialCondition = 0
            End If
            'Also set the tank object special condition
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    ''' <summary>
    ''' Compares every pipe's depth/elevation value with pipe 1 and stops at the first difference.
    ''' With zero or one pipe the loop does not run, and the result is True.
    ''' </summary>
    Public ReadOnly Property AllPipesSameDepth() As Boolean
        Get
            Dim Index As Integer
            AllPipesSameDepth = True
            For Index = 2 To NumJctTypePipes
                If mvarPipeDepthElev(Index) <> mvarPipeDepthElev(1) Then
                    AllPipesSameDepth = False
                    Exit For
                End If
            Next Index
        End Get
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    ''' <summary>
    ''' Indexes are 1-based up to mvarNumMDParameters. An index outside that range returns the
    ''' Integer default, 0.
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
    ''' Gives the hydrostatic pressure at a connection as TankDensity × depth × G, scaled by the two
    ''' fixed constants in the formula. A connection outside 1 to NumJctTypePipes, or a negative
    ''' depth from PipeDepth, gives 0. The last line also clamps any negative result, for example
    ''' from a negative density, to 0.
    ''' </summary>
    Public ReadOnly Property HydroPressAtPipe(ByVal ConnectionIndex As Integer) As Single
        Get
            Dim PipeDepthFt As Single
            If EXE_Mode Then On Error Resume Next
            Select Case ConnectionIndex
                Case 1 To NumJctTypePipes
                    PipeDepthFt = PipeDepth(ConnectionIndex)
                    If PipeDepthFt < 0 Then
                        HydroPressAtPipe = 0
                    Else
                        HydroPressAtPipe = TankDensity * PipeDepthFt * G * 0.0069444438888889 / 32.17404
                    End If
                Case Else
                    HydroPressAtPipe = 0
            End Select
            If HydroPressAtPipe < 0 Then HydroPressAtPipe = 0
        End Get
    End Property

    ''' <summary>
    ''' This and the per-pipe properties below share one pattern. Indexes are 1 to NumJctTypePipes,
    ''' a get outside that range returns 0, and a set outside it is ignored. In EXE_Mode, an error
    ''' inside the accessor is passed over rather than raised.
    ''' </summary>
    Public Property K_In(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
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

    Public Property LossType(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                LossType = mvarLossType(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarLossType(Index) = Value
            End If
        End Set
    End Property

    Public Property R_D(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                R_D = mvarR_D(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarR_D(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the stored per-pipe value that AllPipesSameDepth compares; HydroPressAtPipe reads
    ''' depth through PipeDepth instead.
    ''' </summary>
    Public Property PipeDepthElev(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                PipeDepthElev = mvarPipeDepthElev(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarPipeDepthElev(Index) = Value
            End If
        End Set
    End Property

    Public Property K_Out(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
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

End Class
