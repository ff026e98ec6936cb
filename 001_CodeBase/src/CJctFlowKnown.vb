' Holds the input of a junction whose flow rate is assigned by the user, entering (Position 0) or
' leaving (Position 1) through its one pipe, along with its temperature, loss factor, fluid, two
' transient tables with their start events, sizing level, and periodic and reference-pressure
' settings. FillJctTypeGrid and CopyJctTypeDataFromGrid share the global edit grid through the row
' codes declared below, while FillJctTypePopUp and GetTransientTextData build display text from
' the same fields. The multi-display methods keep an ordered list of those codes as grid columns.
' BuildJctTypeData, ParseJctTypeData and BuildJctTypeScenarioData must all walk the same field
' order. For a run, SetupInitialSolverData puts the steady flow in lbm/sec into FlowSolver,
' TransientUpdate replaces it from the tables, and the transfer methods carry solver values back
' into user units; InitializeJctType must run first, since it is where the two transient tables
' are created.
Option Strict Off
Option Explicit On

Imports System
Imports System.Text
Imports C1.Win.C1FlexGrid.Classic
Friend Class CJctFlowKnown

    ' Codes of this junction's rows in the global edit grid (the RowData of each row).
    Private Const JCTOBJBUTSPCLCONDN As Integer = 101
    Private Const JCTOBJBUTPOS As Integer = 102
    Private Const JCTOBJBUTFLOW As Integer = 103
    Private Const JCTOBJBUTTEMP As Integer = 104
    Private Const JCTOBJBUTLOSSFCTR As Integer = 105
    Private Const JCTOBJBUTFLUID As Integer = 106
    Private Const JCTOBJBUTOPTLVLPIPE As Integer = 107
    Private Const JCTOBJBUTOPTDB As Integer = 108
    Private Const JCTOBJBUTFIRSTTR As Integer = 109
    Private Const JCTOBJBUTSECONDTR As Integer = 110
    Private Const JCTOBJBUTPCTVALUES As Integer = 111
    Private Const JCTOBJBUTTRNSLNTSPLCOND As Integer = 112
    Private Const JCTOBJBUTREPEAT As Integer = 113
    Private Const JCTOBJBUTTRNSLNTSTRT As Integer = 114
    Private Const JCTOBJBUTFIRSTEVENT As Integer = 115
    Private Const JCTOBJBUTSECONDEVENT As Integer = 116
    Private Const JCTOBJBUTPERIODIC As Integer = 117
    Private Const JCTOBJBUTSINE As Integer = 118
    Private Const JCTOBJBUTFREQUENCY As Integer = 119
    Private Const JCTOBJBUTAMPLITUDE As Integer = 120
    Private Const JCTOBJBUTREFERENCEPRESSURE As Integer = 121

    ' Sizing and cost levels of OptimizeFlag (GlobalMod.optlevelEnum).
    Private Const optnlevelCost As Integer = optlevelEnum.optlevelCostReportOnly
    Private Const optnlevelSizeWithCost As Integer = optlevelEnum.optlevelCostInObjective
    Private Const optnlevelSizeJunctions As Integer = optlevelEnum.optlevelDiscrete

    ''' <summary>
    ''' Index of the time units used both to convert the simulation start time in
    ''' SteadyTransientConsistent and to set the X units of the transient tables.
    ''' </summary>
    Private Const UNIT_TIME As Integer = TIME_UNITS
    ''' <summary>
    ''' Type code compared in CopyJctTypeFrom, so data is only copied from another junction of this
    ''' same type.
    ''' </summary>
    Private Const jctnumFLOWKNOWN As Integer = JunctionTypeEnum.FLOW_KNOWN

    ''' <summary>
    ''' Flow basis: only 1 is converted to lbm/sec for the solver, in SetupInitialSolverData and
    ''' GetSolverValueInUserUnits; 0 is headed Vol. Flow Rate in GetTransientTextData, but
    ''' ParseJctTypeData turns a stored 0 into 1.
    ''' </summary>
    Public FlowType As Integer
    Public Flow As Single
    Public FlowUnits As String
    ''' <summary>
    ''' 0 is shown as Inflow and 1 as Outflow; JctConnectionsOK resets it from the sign of the
    ''' connected pipe number, and GetSolverValueInUserUnits negates transient flow results for 1.
    ''' </summary>
    Public Position As Integer
    Public Temperature As Single
    Public TemperatureUnits As String
    ''' <summary>
    ''' Values of zero or below are displayed as 0 in the grid and the popup.
    ''' </summary>
    Public LossValue As Single
    Public FluidName As String
    ''' <summary>
    ''' Kept only in settling slurry mode; ParseJctTypeData zeroes it in any other mode, and it
    ''' picks the label text and the slurry multiplier.
    ''' </summary>
    Public SlurryFlowType As Integer

    ''' <summary>
    ''' Sizing and cost level compared against the optnlevel constants; InitializeJctType sets 0 and
    ''' ChangeJctSpecificParams accepts only 0, cost-report-only and cost-in-objective.
    ''' </summary>
    Private mvarOptimizeFlag As Integer
    Public JctCostDBDesc As String
    ''' <summary>
    ''' Two time tables: index 0 for the first or only transient and index 1 for the second event of
    ''' the dual-event modes; both are created in InitializeJctType and emptied through
    ''' ClearAllTransientData.
    ''' </summary>
    Private mvarTransientData(1) As CRawDataSet
    Public PctDependentValues As Integer
    Private mvarTransientSpecialCondition As Integer
    ''' <summary>
    ''' Stored as Integer but exposed as Boolean by RepeatTransient; that setter writes CInt(True),
    ''' which is -1 in VB, while ParseJctTypeData stores whatever integer the data string holds.
    ''' </summary>
    Private mvarRepeatTransient(1) As Integer
    ''' <summary>
    ''' Transient initiation as labelled in FillJctTypeGrid: 0 start time, 1 single event, 2 cyclic
    ''' dual events, 3 sequential dual events; values of 2 and above bring the second table and
    ''' event into the text, popup and checks.
    ''' </summary>
    Public AbsoluteTime As Integer
    ''' <summary>
    ''' The event arrays share indices 0 and 1 with the transient tables; a parameter of -1, as set
    ''' by InitializeJctType, is treated everywhere in this class as an undefined event.
    ''' </summary>
    Private mvarEventParameter(1) As Integer
    Private mvarEventOperator(1) As Integer
    Private mvarEventValue(1) As Single
    Private mvarEventValueUnits(1) As String
    Private mvarEventFirstLocation(1) As Integer
    Private mvarEventFirstObject(1) As Integer
    Private mvarEventSecondLocation(1) As Integer
    Private mvarEventSecondObject(1) As Integer
    Public Periodic As Integer
    Public ChoppedSine As Integer
    Public Frequency As Single
    Public Amplitude As Single
    Public AmplitudeUnits As String
    Public UseReferencePressure As Integer
    Public ReferencePressureType As Integer
    Public ReferencePressure As Single
    Public ReferencePressureUnits As String

    ''' <summary>
    ''' Ordered list of row codes shown as columns in the multi-display grid, stored 1-based:
    ''' entries 1 to mvarNumMDParameters are used and index 0 is never read.
    ''' </summary>
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    ''' <summary>
    ''' Snapshot of that list, made by MakeTempJctTypeMDSettings and replayed by
    ''' ResetJctTypeMDToTempSettings.
    ''' </summary>
    Private mvarMDStore As CDynArray

    Public ReferencePressurePSIA As Single

    'Class Management Variables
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

    ''' <summary>
    ''' User values saved by TransferSolverValuesToUser just before it overwrites Flow or
    ''' Temperature with solver results, so a later reset call can put them back.
    ''' </summary>
    Private mvarStoredFlow As Single
    Private mvarStoredElevation As Single
    Private mvarStoredTemperature As Single

    ''' <summary>
    ''' Property-definition list filled by JctConnectionsOK and JctPropertiesOK and read back by
    ''' GetPropertyDefinedString, using indices 1 to mvarNumPropDefs; the arrays only exist after
    ''' GetPropertyDefinedString has been called with -2.
    ''' </summary>
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer

    ''' <summary>
    ''' Set by SetupInitialSolverData for transient analyses; while it is False, TransientUpdate
    ''' leaves FlowSolver as it is.
    ''' </summary>
    Public TransientExists As Boolean
    ''' <summary>
    ''' Steady assigned flow in lbm/sec before the slurry multiplier; TransientUpdate scales percent
    ''' tables by it.
    ''' </summary>
    Public SteadyFlow As Single
    Public SlurryFlowMultiplier As Single
    Public AmplitudeSolver As Single
    Public ResistanceDataExists As Boolean

    Private mvarResistance As Single
    Public ReadOnly Property Resistance() As Single
        Get
            Resistance = mvarResistance
        End Get
    End Property

    Private mvarEventFirstObjectIndex(1) As Integer
    Private mvarEventSecondObjectIndex(1) As Integer

    ''' <summary>
    ''' Solver-side values: FlowSolver is in lbm/sec with the slurry multiplier already applied,
    ''' TemperatureSolver is in the units ConvertTemperature produces in SetupInitialSolverData.
    ''' </summary>
    Public FlowSolver As Double
    Public TemperatureSolver As Double

    ''' <summary>
    ''' Reset to 0 by SetupInitialSolverData at the start of each transient analysis.
    ''' </summary>
    Public StartIndex As Integer
    Public InfinitePipeCavitationReached As Boolean

    Private mvarDataOrigin(20) As String
    Private mvarDataOriginDisplay(20) As String


    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property


    ''' <summary>
    ''' An index outside 1 to mvarNumMDParameters, including 0, returns 0 because the result is
    ''' never assigned.
    ''' </summary>
    Default Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            ' When EXE_Mode is True, On Error Resume Next makes any runtime error in the rest of
            ' the procedure skip to the next statement instead of being raised.
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If

        End Get
    End Property


    ''' <summary>
    ''' Index must be 0 or 1, the bounds of mvarTransientData; any other value raises an
    ''' out-of-range error.
    ''' </summary>
    Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property


    ''' <summary>
    ''' Setting this also writes the same value to the common junction at ParentJctIndex, so the two
    ''' stay equal; with ParentJctIndex of 0 or less only this object changes.
    ''' </summary>
    Public Property TransientSpecialCondition() As Integer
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


    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            ' The level is stored as given with no range check; ChangeJctSpecificParams does its
            ' own checking before calling this setter.
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property


    ''' <summary>
    ''' Each event accessor indexes a two-element array, 0 for the first event and 1 for the second;
    ''' any other index raises an out-of-range error.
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
    ''' Any nonzero stored integer reads as True; writing True stores -1 and writing False stores 0.
    ''' </summary>
    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = CBool(mvarRepeatTransient(Index))
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = CInt(Value)
        End Set
    End Property


    ''' <summary>
    ''' Copies into this junction only the fields whose edit-grid rows are checked in column 1,
    ''' taking each value from SourceJct's data of this type and choosing the field by the row's
    ''' RowData code. Returns True only when a transient table was refused because its units differ
    ''' from the flow units, after three lines were added to the parent junction's error list; the
    ''' other checked rows are still copied in that case.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        If EXE_Mode Then On Error Resume Next

        Dim Row As Integer
        Dim ErrMsg As String
        Dim ReturnFlag As Boolean

        ReturnFlag = False

        With SourceJct.JFlowKnown

            'Notice the value for the first parameter of the "AddGEGridSection"  must match code in CJctCommon.FillEditGridCommon for the appropriate section header to be located correctly.
            'To locate section header to insert items dynamically, function "ReturnSectionRowMinMax" in File CJctCommon.vb is called. All Headers except from
            'Pipe sub class must exist. Otherwise, the function needs to be modified.  Based on our decision of all changes program wide the code was left as is.

            For Row = 0 To GEGrid.Rows - 1 'Now if its a scrollable window then Dynamic changes made here will get hidden.
                ' flexChecked in column 1 marks a row picked for the global edit; unchecked rows
                ' leave this junction's value as it was.
                If GEGrid.Cell(CellPropertySettings.flexcpChecked, Row, 1) = CellCheckedSettings.flexChecked Then
                    ' RowData holds the code that FillJctTypeGrid passed to AddGEGridRow, which
                    ' equals the enum member tested below; for example the Flow Rate row carries
                    ' 103 and so matches jctflowknownlistFlow.
                    Select Case GEGrid.RowData(Row)

                        Case jctflowknownlistItems.jctflowknownlistPosition
                            Position = .Position

                        Case jctflowknownlistItems.jctflowknownlistFluid
                            FluidName = .FluidName

                        Case jctflowknownlistItems.jctflowknownlistFlow
                            ' Flow, its basis, units and slurry type move together, so the number
                            ' is never separated from the units it is in.
                            FlowType = .FlowType
                            Flow = .Flow
                            FlowUnits = .FlowUnits
                            SlurryFlowType = .SlurryFlowType

                        Case jctflowknownlistItems.jctflowknownlistTemperature
                            Temperature = .Temperature
                            TemperatureUnits = .TemperatureUnits

                        Case jctflowknownlistItems.jctflowknownlistLossValue
                            LossValue = .LossValue

                        Case jctflowknownlistItems.jctflowknownlistOptFlag
                            OptimizeFlag = .OptimizeFlag

                        Case jctflowknownlistItems.jctflowknownlistFirstTransientData
                            ' A table is accepted when its first Y units equal this junction's
                            ' FlowUnits or are Percent. FlowUnits may already have been replaced
                            ' by the Flow case, since FillJctTypeGrid adds the Flow Rate row above
                            ' the transient rows and rows are visited top to bottom.
                            If (FlowUnits = .TransientData(0).YUnits(1)) Or (.TransientData(0).YUnits(1) = "Percent") Then
                                ' The old table is emptied and its units reset before CopyMeFrom
                                ' fills it from the source table.
                                ClearAllTransientData(0)
                                TransientData(0).CopyMeFrom(.TransientData(0))
                                ' PctDependentValues goes along with either table, because it
                                ' decides whether the table's values are read as percent of steady
                                ' flow.
                                PctDependentValues = .PctDependentValues
                            Else
                                ' On a mismatch nothing from the table is copied; the messages go
                                ' to the parent junction's error list and the caller learns of it
                                ' only through the True return.
                                With JctObj(ParentJctIndex)
                                    ErrMsg = "Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & _
                                        " - New transient data units (" & SourceJct.JFlowKnown.TransientData(0).YUnits(1) & _
                                        ") do not match original Flow Specification units (" & FlowUnits & ")."

                                    .AddStringToErrorArray(ErrMsg)

                                    ErrMsg = "  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & _
                                        " by selecting the correct Flow Specification units"
                                    .AddStringToErrorArray(ErrMsg)

                                    ErrMsg = "  -- on the Flow Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & _
                                        " Flow Specification."
                                    .AddStringToErrorArray(ErrMsg)
                                End With
                                ReturnFlag = True
                            End If

                        Case jctflowknownlistItems.jctflowknownlistSecondTransientData
                            ' Same unit check and copy as for the first table, applied to index 1.
                            If (FlowUnits = .TransientData(1).YUnits(1)) Or (.TransientData(1).YUnits(1) = "Percent") Then
                                ClearAllTransientData(1)
                                TransientData(1).CopyMeFrom(.TransientData(1))
                                PctDependentValues = .PctDependentValues
                            Else
                                With JctObj(ParentJctIndex)
                                    ErrMsg = "Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & _
                                        " - New transient data units (" & SourceJct.JFlowKnown.TransientData(1).YUnits(1) & _
                                        ") do not match original Flow Specification units (" & FlowUnits & ")."

                                    .AddStringToErrorArray(ErrMsg)

                                    ErrMsg = "  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & _
                                        " by selecting the correct Flow Specification units"
                                    .AddStringToErrorArray(ErrMsg)

                                    ErrMsg = "  -- on the Flow Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & _
                                        " Flow Specification."
                                    .AddStringToErrorArray(ErrMsg)
                                End With
                                ReturnFlag = True
                            End If

                        Case jctflowknownlistItems.jctflowknownlistTransientSpecialCondition
                            TransientSpecialCondition = .TransientSpecialCondition

                        Case jctflowknownlistItems.jctflowknownlistRepeatTransient
                            ' A single Repeat Transient row covers both flags, matching the one
                            ' row FillJctTypeGrid shows for them.
                            RepeatTransient(0) = .RepeatTransient(0)
                            RepeatTransient(1) = .RepeatTransient(1)

                        Case jctflowknownlistItems.jctflowknownlistAbsoluteTime
                            AbsoluteTime = .AbsoluteTime

                        ' An event row copies all eight settings of that event together, so
                        ' parameter, operator, value, units and locations stay consistent with
                        ' each other.
                        Case jctflowknownlistItems.jctflowknownlistFirstEvent
                            EventParameter(0) = .EventParameter(0)
                            EventOperator(0) = .EventOperator(0)
                            EventValue(0) = .EventValue(0)
                            EventValueUnits(0) = .EventValueUnits(0)
                            EventFirstLocation(0) = .EventFirstLocation(0)
                            EventFirstObject(0) = .EventFirstObject(0)
                            EventSecondLocation(0) = .EventSecondLocation(0)
                            EventSecondObject(0) = .EventSecondObject(0)

                        Case jctflowknownlistItems.jctflowknownlistSecondEvent
                            EventParameter(1) = .EventParameter(1)
                            EventOperator(1) = .EventOperator(1)
                            EventValue(1) = .EventValue(1)
                            EventValueUnits(1) = .EventValueUnits(1)
                            EventFirstLocation(1) = .EventFirstLocation(1)
                            EventFirstObject(1) = .EventFirstObject(1)
                            EventSecondLocation(1) = .EventSecondLocation(1)
                            EventSecondObject(1) = .EventSecondObject(1)

                        Case jctflowknownlistItems.jctflowknownlistPeriodic
                            Periodic = .Periodic

                        Case jctflowknownlistItems.jctflowknownlidtChoppedSine
                            ChoppedSine = .ChoppedSine

                        Case jctflowknownlistItems.jctflowknownlistFrequency
                            Frequency = .Frequency

                        Case jctflowknownlistItems.jctflowknownlistAmplitude
                            Amplitude = .Amplitude
                            AmplitudeUnits = .AmplitudeUnits

                        Case jctflowknownlistItems.jctflowknownlistReferencePressure
                            ' All four reference-pressure fields travel under one row code.
                            UseReferencePressure = .UseReferencePressure
                            ReferencePressureType = .ReferencePressureType
                            ReferencePressure = .ReferencePressure
                            ReferencePressureUnits = .ReferencePressureUnits
                    End Select
                End If
            Next Row
        End With
        Return ReturnFlag
    End Function

    ''' <summary>
    ''' Appends this junction's rows to the global edit grid under the sections Flow Model,
    ''' Transient Data when transient features are shown, Optional, and then Sizing or Cost, each
    ''' row carrying its code as RowData for CopyJctTypeDataFromGrid. Unset values show Unspecified,
    ''' Undefined or None instead of a number. The parent's FillEditGridJctCommon rows are placed
    ''' between the Optional header and this junction's Special Condition row.
    ''' </summary>
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon)

        If EXE_Mode Then On Error Resume Next

        Dim flag, FlagOK As Boolean
        Dim Row As Integer
        Dim DefaultLabel As String = "Unspecified"

        'QUESTION: What is this doing?

        With GEGrid
            ' Rows are scanned from the bottom up, so RemoveItem on one row does not shift rows
            ' still to be visited. Column 3 text Inlet Elevation becomes Elevation and Outlet
            ' Elevation rows are removed.
            For Row = .Rows - 1 To 0 Step -1
                If .Cell(CellPropertySettings.flexcpText, Row, 3) = "Inlet Elevation" Then
                    .TextMatrix(Row, 3) = "Elevation"
                ElseIf .Cell(CellPropertySettings.flexcpText, Row, 3) = "Outlet Elevation" Then
                    .RemoveItem(Row)
                End If
            Next Row
        End With

        'Add a general section for the flow model object
        FlagOK = AddGEGridSection(GEGrid, "Flow Model", 0, 0)

        'read flow option after adding general section for the GE grid
        'Handles the data with in general section for flow model object
        If Position = 0 Then
            ' Position 0 is labelled Inflow and 1 Outflow; any other value adds no Flow Type row
            ' at all.
            flag = CBool(AddGEGridRow(GEGrid, "Flow Type", "Inflow", 0, JCTOBJBUTPOS, "jctflowknown.vbflowtype"))
        ElseIf Position = 1 Then
            flag = CBool(AddGEGridRow(GEGrid, "Flow Type", "Outflow", 0, JCTOBJBUTPOS, "jctflowknown.vbflowtype"))
        End If


        'Add fluid name to GE grid
        If EmptyString(FluidName) = False Then
            flag = CBool(AddGEGridRow(GEGrid, "Fluid", FluidName, 0, JCTOBJBUTFLUID, "jctflowknown.vbfluid"))
        Else
            flag = CBool(AddGEGridRow(GEGrid, "Fluid", DefaultLabel, 0, JCTOBJBUTFLUID, "jctflowknown.vbfluid"))
        End If


        'Put flow rate info on GE grid
        If UnitsExist(FlowUnits) Then
            ' In settling slurry mode the label gets SlurryFlowText of the stored slurry flow type
            ' appended, so the user sees which basis the number refers to.
            If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                flag = CBool(AddGEGridRow(GEGrid, "Flow Rate " & SlurryFlowText(SlurryFlowType),
                                          ToSTR(Flow) & " " & FlowUnits, 0, JCTOBJBUTFLOW, "jctflowknown.vbflowtype"))
            Else
                flag = CBool(AddGEGridRow(GEGrid, "Flow Rate", ToSTR(Flow) & " " & FlowUnits, 0, JCTOBJBUTFLOW, "jctflowknown.vbflowtype"))
            End If
        Else
            flag = CBool(AddGEGridRow(GEGrid, "Flow Rate", DefaultLabel, 0, JCTOBJBUTFLOW, "jctflowknown.vbflowtype"))
        End If


        ' With no temperature units the row appears as Unspecified only when heat transfer is
        ' modeled; otherwise it is left out.
        If UnitsExist(TemperatureUnits) Then
            flag = CBool(AddGEGridRow(GEGrid, "Flow Temperature", ToSTR(Temperature) & " " & TemperatureUnits, 0, JCTOBJBUTTEMP, "jctflowknown.vbftemp"))
        ElseIf IsHeatTransferModeled() = True Then
            flag = CBool(AddGEGridRow(GEGrid, "Flow Temperature", DefaultLabel, 0, JCTOBJBUTTEMP, "jctflowknown.vbftemp"))
        End If

        If ShowTransientFeatures() Then

            'Add a general section for transient object and handles the transient data for flow model object
            FlagOK = AddGEGridSection(GEGrid, "Transient Data", 0, 0)


            'Optional in WH but required in FA 
            'Handles the data with in general section Transient Data for flow model object
            If EventParameter(0) < 0 Then
                flag = CBool(AddGEGridRow(GEGrid, "First Event", "Undefined", 0, JCTOBJBUTFIRSTEVENT, "jctflowknown.vbfirstevent"))
            Else
                flag = CBool(AddGEGridRow(GEGrid, "First Event", GetEventText(EventParameter(0), False), 0, JCTOBJBUTFIRSTEVENT, "jctflowknown.vbfirstevent"))
            End If

            'Optional in WH but required in FA 
            'Handles the data with in general section Transient Data for flow model object
            If EventParameter(1) < 0 Then
                flag = CBool(AddGEGridRow(GEGrid, "Second Event", "Undefined", 0, JCTOBJBUTSECONDEVENT, "jctflowknown.vbsecondevent"))
            Else
                flag = CBool(AddGEGridRow(GEGrid, "Second Event", GetEventText(EventParameter(1), False), 0, JCTOBJBUTSECONDEVENT, "jctflowknown.vbsecondevent"))
            End If

            'Handles the data with in general section Transient Data for flow model object
            Select Case AbsoluteTime
                Case 0
                    flag = CBool(AddGEGridRow(GEGrid, "Transient Initiation", "Start Time", 0, JCTOBJBUTTRNSLNTSTRT, "jctflowknown.vbtrnanlnttype"))
                Case 1
                    flag = CBool(AddGEGridRow(GEGrid, "Transient Initiation", "Single Event", 0, JCTOBJBUTTRNSLNTSTRT, "jctflowknown.vbtrnanlnttype"))
                Case 2
                    flag = CBool(AddGEGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, JCTOBJBUTTRNSLNTSTRT, "jctflowknown.vbtrnanlnttype"))
                Case 3
                    flag = CBool(AddGEGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, JCTOBJBUTTRNSLNTSTRT, "jctflowknown.vbtrnanlnttype"))
            End Select

            'Handles the data with in general section Transient Data for flow model object
            If TransientData(0).YDataVaries(1) Then
                flag = CBool(AddGEGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, JCTOBJBUTFIRSTTR, "jctflowknown.vbtransientdata(0)"))
            Else
                flag = CBool(AddGEGridRow(GEGrid, "First Transient Data", "None", 0, JCTOBJBUTFIRSTTR, "jctflowknown.vbtransientdata(0)"))
            End If

            'Handles the data with in general section Transient Data for flow model object
            If TransientData(1).YDataVaries(1) Then
                flag = CBool(AddGEGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, JCTOBJBUTSECONDTR, "jctflowknown.vbtransientdata(1)"))
            Else
                flag = CBool(AddGEGridRow(GEGrid, "Second Transient Data", "None", 0, JCTOBJBUTSECONDTR, "jctflowknown.vbtransientdata(1)"))
            End If

            'Handles the data with in general section Transient Data for flow model object
            If RepeatTransient(0) Or RepeatTransient(1) Then
                flag = CBool(AddGEGridRow(GEGrid, "Repeat Transient", "Yes", 0, JCTOBJBUTREPEAT, "jctflowknown.vbrepeatflag1"))
            Else
                flag = CBool(AddGEGridRow(GEGrid, "Repeat Transient", "No", 0, JCTOBJBUTREPEAT, "jctflowknown.vbrepeatflag1"))
            End If

            'Added Transient Special condition to the flow model object
            Select Case TransientSpecialCondition
                Case 0
                    flag = CBool(AddGEGridRow(GEGrid, "Transient Special Condition", "None", 0, JCTOBJBUTTRNSLNTSPLCOND, "jctflowknown.vbtransientspecialcondition"))
                Case 1
                    flag = CBool(AddGEGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, JCTOBJBUTTRNSLNTSPLCOND, "jctflowknown.vbtransientspecialcondition"))
                Case 2
                    flag = CBool(AddGEGridRow(GEGrid, "Transient Special Condition", "No Reflections (Infinite Pipe)", 0, JCTOBJBUTTRNSLNTSPLCOND, "jctflowknown.vbtransientspecialcondition"))
            End Select
            'QUESTION: Loss factor is optional in some windows

        End If

        'move loss factor and special condtion to optional window
        'Handles the data with in general subsection Options for flow model object
        FlagOK = AddGEGridSection(GEGrid, "Optional", 0, 0)


        'Handles the data with in general subsection Options for flow model object
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        'Now take care of code to add transient special condition
        'Add the special condition row data
        Select Case Parent.SpecialCondition
            Case 0
                flag = CBool(AddGEGridRow(GEGrid, "Special Condition", "None", 0, JCTOBJBUTSPCLCONDN, "jctflowknown.vbspecialcondition"))
            Case 1
                flag = CBool(AddGEGridRow(GEGrid, "Special Condition", "Flow Off", 0, JCTOBJBUTSPCLCONDN, "jctflowknown.vbspecialcondition"))
        End Select


        'Now take care of code for special condtion added for open channel flow
        If LossValue > 0 Then
            flag = CBool(AddGEGridRow(GEGrid, "Loss Factor", ToSTR(LossValue), 0, JCTOBJBUTLOSSFCTR, "jctflowknown.vblossfactor"))
        Else
            flag = CBool(AddGEGridRow(GEGrid, "Loss Factor", "0", 0, JCTOBJBUTLOSSFCTR, "jctflowknown.vblossfactor"))
        End If


        '*****************************************
        'added the code to handle the GE grid row for sizing level
        'sizing level is now considered a general object for flow model object
        '****************************************

        'COST option for flow model is included here


        'Handles the data with in general section Sizing for flow model object
        If IsAutomatedSizingUsedAny() Then
            FlagOK = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            Select Case mvarOptimizeFlag
                Case optnlevelSizeJunctions
                    flag = CBool(AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, JCTOBJBUTOPTLVLPIPE, "jctflowknown.vboptimizeflag"))
                ' The two cost levels share this branch and are told apart by the inner test.
                Case optnlevelCost, optnlevelSizeWithCost
                    If mvarOptimizeFlag = optnlevelSizeWithCost Then
                        flag = CBool(AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, JCTOBJBUTOPTLVLPIPE, "jctflowknown.vboptimizeflag"))
                    Else
                        flag = CBool(AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, JCTOBJBUTOPTLVLPIPE, "jctflowknown.vboptimizeflag"))
                    End If
                Case Else
                    flag = CBool(AddGEGridRow(GEGrid, "Sizing Level", "None", 0, JCTOBJBUTOPTLVLPIPE, "jctflowknown.vboptimizeflag"))
            End Select
        ElseIf ShowFullCostInfo() Then
            FlagOK = AddGEGridSection(GEGrid, "Cost", 0, 0)
            Select Case mvarOptimizeFlag
                ' Only cost-report-only counts as Included here; cost-in-objective and every other
                ' level show Not Included.
                Case optnlevelCost
                    flag = CBool(AddGEGridRow(GEGrid, "Cost Report", "Included", 0, JCTOBJBUTOPTLVLPIPE, "jctflowknown.vboptimizeflag"))
                Case Else
                    flag = CBool(AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, JCTOBJBUTOPTLVLPIPE, "jctflowknown.vboptimizeflag"))
            End Select
        End If

    End Function


    'this function finds the correct resistance and temperature value to use
    'during the solver
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, _
                                    Optional ByRef ValueToSet As Single = 0)

        ' Only the All and GSC value types act; GSCParameter 0 writes FlowSolver and 2 writes
        ' TemperatureSolver, storing ValueToSet with no unit conversion, and any other parameter
        ' is ignored.
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or _
           solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0
                    FlowSolver = ValueToSet
                Case 2
                    TemperatureSolver = ValueToSet
            End Select
        End If
    End Sub

    'this function returns a value which is converted to user units
    'you can also specify a solver value which it casts to single
    'and returns and a return units (in case it uses different
    'junction specific units
    'INPUT:
    '       SolverValueType - the type of value to ba changed
    'RETURN
    '       GetSolverValueInUserUnits - the return value
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, _
                        Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single

        ' ReturnUnits is cleared first, so it stays empty whenever no branch below assigns units,
        ' for example an XTS request while TransientExists is False.
        ReturnUnits = ""
        Select Case solverValueType
            ' XTS results exist only while a transient is set up. Flow leaves the solver's lbm/sec
            ' by multiplying with Convert_from_lbm_s; with FlowType other than 1 the result stays
            ' 0. Worked: FlowSolver 2 and a factor of 7.5 give 15, and Position 1 turns that into
            ' -15 with SolverValue -2.
            Case solverValueTypeEnum.solverValueTypeXTS
                If TransientExists Then
                    If FlowType = 1 Then
                        SolverValue = Me.FlowSolver
                        GetSolverValueInUserUnits = SolverValue * Convert_from_lbm_s(FlowUnits)
                    End If
                    If Position = 1 Then
                        GetSolverValueInUserUnits = -GetSolverValueInUserUnits
                        SolverValue = -SolverValue
                    End If
                    ReturnUnits = Me.FlowUnits
                End If
            ' GSC results ignore Position and TransientExists; parameter 0 is flow and 2 is
            ' temperature, the same numbering TransferXTSAndGSCValuesToSolver uses.
            Case solverValueTypeEnum.solverValueTypeGSC
                Select GSCParameter
                    Case 0
                        If FlowType = 1 Then
                            SolverValue = Me.FlowSolver
                            GetSolverValueInUserUnits = SolverValue * Convert_from_lbm_s(FlowUnits)
                        End If
                        ReturnUnits = Me.FlowUnits
                    Case 2
                        ' The temperature is converted with the unit arguments in the opposite
                        ' order to SetupInitialSolverData, bringing the solver value back into the
                        ' user's TemperatureUnits.
                        SolverValue = Me.TemperatureSolver
                        GetSolverValueInUserUnits = ConvertTemperature(SolverValue, "", Me.TemperatureUnits)
                        ReturnUnits = Me.TemperatureUnits
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Prepares the solver inputs before a run: for the XTS and WH transient analyses it decides
    ''' whether the first table drives the flow, then sets SteadyFlow in lbm/sec, applies the slurry
    ''' multiplier to get FlowSolver, and converts the temperature. Worked: Flow 10 with a
    ''' conversion factor of 0.5 gives SteadyFlow 5, and a slurry multiplier of 1.2 gives FlowSolver
    ''' 6.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)

        If SolverType = analysisTypeEnum.analysisTypeTransientXTS Or _
           SolverType = analysisTypeEnum.analysisTypeTransientWH Then
            StartIndex = 0
            ' Any transient special condition of 1 or more turns the tables off; otherwise
            ' YDataVaries of the first table's first Y group decides.
            If Me.TransientSpecialCondition >= 1 Then 'WH specific
                TransientExists = False
            Else
                TransientExists = Me.TransientData(0).YDataVaries(1)
            End If
        End If

        ' SteadyFlow is only recomputed when flow units exist and FlowType is 1; in other cases it
        ' keeps the value it already held.
        FlowSolver = 0
        If UnitsExist(FlowUnits) Then
            Select Case FlowType

                Case 1 'this is always mass flow

                    'set the SS solver value
                    SteadyFlow = Me.Flow * Convert_To_lbm_s(FlowUnits)
            End Select
        End If
        ' The closed test reads the common junction's special condition; because the multiplier is
        ' applied afterwards to a SteadyFlow of 0, a closed junction always starts with FlowSolver
        ' 0. The multiplier itself is taken for the junction's first pipe.
        If JctObj(ParentJctIndex).SpecialCondition = 1 Then
            SteadyFlow = 0
        End If

        'get the slurry multiplier
        Me.SlurryFlowMultiplier = GetSlurryFlowMultiplier(Me.ParentJctIndex, JctObj(Me.ParentJctIndex).PipeIndex(1), _
                                                            Me.SlurryFlowType, Me.FlowType)

        'befor solve set the real value
        Me.FlowSolver = Me.SteadyFlow * Me.SlurryFlowMultiplier

        'set the initial TAT for temperature 
        If UnitsExist(Me.TemperatureUnits) Then
            ' Temperature is only converted when units exist; otherwise TemperatureSolver keeps
            ' its earlier value.
            Me.TemperatureSolver = ConvertTemperature(Me.Temperature, Me.TemperatureUnits, "")
        End If

    End Sub


    'Current setup is only called at the beginning of a simulation
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        Exit Sub

    End Sub

    'this function will check that a grid object is consistent
    'Input:
    '   ParentObj - junction that we are checking
    '   errormessage - the return error message or "" for none
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        Dim ICInconsistent As Boolean
        Dim InitialValue As Single
        Dim InitialFlow As Single 'Moved this to its own variable for greater clarity
        Dim TransientValue As Single
        Dim TransientFlow As Single 'Moved this to its own variable for greater clarity

        ' Checks that the transient input agrees with the steady input: the first table's starting
        ' value must match the steady flow (0 when closed, 100 in percent mode), a repeated table
        ' must end where it starts, and percent tables are refused on a closed junction.
        SteadyTransientConsistent = True

        ' These early exits return True before ErrorMessage is cleared, so on them the caller's
        ' string comes back as it went in.
        If (UnitsExist(Me.FlowUnits) = False) Then Exit Function
        If (Me.TransientData(0).NumDataPoints = 0) Then Exit Function
        If (ShowTransientFeatures = False) Then Exit Function
        If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady) Then Exit Function

        ErrorMessage = ""
        ' A transient special condition of 1 or 2 skips every check, matching
        ' SetupInitialSolverData, which turns TransientExists off for these values.
        If (Me.TransientSpecialCondition <> 0) Then Exit Function

        'Check for pipe values with a special condition set
        If (ParentObj.SpecialCondition = 1) Then
            InitialFlow = 0
        ElseIf (Me.PctDependentValues = 0) Then
            InitialFlow = Me.Flow
            If (Me.FlowUnits <> Me.TransientData(0).YUnits(1)) Then
                SteadyTransientConsistent = False
                ErrorMessage = "The units for assigned flow differ for the steady-state " & AddParen(Me.FlowUnits, False)
                ErrorMessage = ErrorMessage & " and transient data " & AddParen(Me.TransientData(0).YUnits(1), False)
                ErrorMessage = ErrorMessage & " for this assigned flow. Review the input in assigned flow junction window."
                Exit Function
            End If
        Else
            InitialFlow = 100
        End If

        ' TransientFlow holds a time here, not a flow: the simulation start time in seconds times
        ' the factor to the preferred time units, at which the first table is interpolated.
        TransientFlow = 0
        Select Case Me.AbsoluteTime
            Case = 0        'Run time value
                TransientFlow = COMPDATA.TransientControl.StartTimeSeconds * GetConversionFactor(UNIT_TIME, "seconds", COMPDATA.ParameterData.PreferredUnits(UNIT_TIME))
                InitialValue = Me.TransientData(0).GetInterpolatedValue(TransientFlow, 1, True, False, 0)
                ' NearRealNumbers is called with the tolerance argument 0.999; a mismatch is only
                ' recorded here and reported below.
                If NearRealNumbers(InitialFlow, InitialValue, 0.999) = False Then
                    ICInconsistent = True
                End If

            ' Event-started tables are measured from the event, so the first table is read at time
            ' 0.
            Case Is >= 1    'Single Event, First Event Cyclic Dual, or First Event Sequential Dual
                TransientFlow = 0
                InitialValue = Me.TransientData(0).GetInterpolatedValue(TransientFlow, 1, True, False, 0)
                If NearRealNumbers(InitialFlow, InitialValue, 0.999) = False Then
                    ICInconsistent = True
                End If

        End Select

        ' Worked: percent mode, open junction, and a first point of 90 at time 0 give InitialFlow
        ' 100 against InitialValue 90, so the message says the percentage should be 100% but is
        ' specified as 90%.
        If (ICInconsistent) Then
            If (Me.PctDependentValues = 0) Then
                If ParentObj.SpecialCondition = 1 Then
                    ErrorMessage = "Steady-state flow is closed."
                Else
                    ErrorMessage = "Steady-state flow is " & FormatStandard(InitialFlow, True) & "."
                End If
                ErrorMessage = ErrorMessage & vbCrLf & "Initial transient flow is " & FormatStandard(InitialValue, True) & "."
            Else
                If ParentObj.SpecialCondition = 1 Then
                    ErrorMessage = "Steady-state branch is closed."
                    ErrorMessage = ErrorMessage & vbCrLf & "Initial transient flow percentage should be 0%."
                Else
                    ErrorMessage = "Initial transient flow percentage should be 100%, but is specified as " & FormatStandard(InitialValue, True) & "%."
                End If
            End If

            ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage

            ' For start-time tables a note is added when the simulation start time is nonzero and
            ' differs from the table's first X value, so the user sees that the table was read
            ' part way in.
            If Me.AbsoluteTime = 0 Then
                TransientFlow = COMPDATA.TransientControl.StartTimeSeconds * GetConversionFactor(UNIT_TIME, "seconds", COMPDATA.ParameterData.PreferredUnits(UNIT_TIME))
                If TransientFlow <> Me.TransientData(0).XValue(1) And TransientFlow <> 0 Then

                    ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & _
                    Me.TransientData(0).XValue(1).ToString & " " & COMPDATA.ParameterData.PreferredUnits(UNIT_TIME) & _
                    ") is different than simulation start time (" & _
                    TransientFlow.ToString & " " & COMPDATA.ParameterData.PreferredUnits(UNIT_TIME) & ")."
                End If

            End If

            SteadyTransientConsistent = False
            Exit Function
        End If


        ' Only one repeat check runs: the first table's flag is tested first, and the second table
        ' is only checked when the first does not repeat and AbsoluteTime is 2 or more. First and
        ' last Y values must agree within the tolerance argument 0.99999.
        If Me.RepeatTransient(0) Then
            InitialValue = Me.TransientData(0).YValue(1, 1)
            TransientValue = Me.TransientData(0).YValue(Me.TransientData(0).NumDataPoints, 1)
            If (NearRealNumbers(InitialValue, TransientValue, 0.99999) = False) Then
                SteadyTransientConsistent = False
                ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                ErrorMessage = ErrorMessage & vbCrLf
                ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(InitialValue, True) & "."
                ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(TransientValue, True) & "."
                Exit Function
            End If
        ElseIf Me.RepeatTransient(1) And (Me.AbsoluteTime >= 2) Then
            InitialValue = Me.TransientData(1).YValue(1, 1)
            TransientValue = Me.TransientData(1).YValue(Me.TransientData(1).NumDataPoints, 1)
            If (NearRealNumbers(InitialValue, TransientValue, 0.99999) = False) Then
                SteadyTransientConsistent = False
                ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
                ErrorMessage = ErrorMessage & vbCrLf
                ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(InitialValue, True) & "."
                ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(TransientValue, True) & "."
                Exit Function
            End If
        ElseIf (Me.PctDependentValues = 1) And (ParentObj.SpecialCondition = 1) Then
            ' Can't specify with a closed special condition
            SteadyTransientConsistent = False
            ' This message is reached only when neither repeat branch above applied.
            ErrorMessage = "The junction is closed (using a Special Condition) and the transient is specified"
            ErrorMessage = ErrorMessage & " as a percentage of steady-state. Since the steady-state condition is closed"
            ErrorMessage = ErrorMessage & " the steady-state is undefined. This operation is not allowed."
            ErrorMessage = ErrorMessage & vbCrLf & vbCrLf
            ErrorMessage = ErrorMessage & "It is recommended that you change the transient to use Absolute Values."
        End If

    End Function

    'this function will transfer the data from the solver form to the user form
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, _
                                    Optional ByRef ResetFlag As Boolean = False)
        ' For parameter 0 or 2 the user value is saved first and then replaced by the solver value
        ' in user units; a later call with ResetFlag True puts the saved value back. Worked: Flow
        ' 100 and a solver result of 95 leave Flow 95 with 100 saved, and the reset call restores
        ' 100. A reset without a prior save restores whatever the stored field holds, 0 for a new
        ' object.
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or _
           solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            'MERGE NOTE: Was the parameter variable in the Phase II changes? If so, it looks like they were going the wrong direction.
            Select Case GSCParameter
                Case 0
                    If Not ResetFlag Then
                        'store the values for later reference
                        mvarStoredFlow = Me.Flow
                        Me.Flow = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'reset to stored value
                        Me.Flow = mvarStoredFlow
                    End If
                Case 2
                    If Not ResetFlag Then
                        'store the values for later reference
                        mvarStoredTemperature = Me.Temperature
                        Me.Temperature = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'reset to stored value
                        Me.Temperature = mvarStoredTemperature
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Builds a multi-line report of the transient input: a header naming the junction, notes for
    ''' the ignore condition and for percent values, the initiation mode, then for each table in use
    ''' its event details, a column heading and one tab-separated time and value line per point.
    ''' Returns an empty string when neither table varies; only the dual-event modes 2 and 3 include
    ''' the second table.
    ''' </summary>
    Public Function GetTransientTextData() As String

        'Used for Onscreen Disp. and Output File - Not called directly.
        ' Outputs a string containing all transient data available 
        ' for a junction.
        Dim LocalStr As New StringBuilder
        'MERGE NOTE: is this supposed to be converted to preferred units?
        Dim i As Integer, j As Integer, NumSetsToUse As Integer
        Dim TransientText As String

        TransientText = ""

        If (Me.TransientData(0).YDataVaries(1) Or Me.TransientData(1).YDataVaries(1)) Then

            TransientText = JctObj(ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:"

            If Me.TransientSpecialCondition = 1 Then
                TransientText = TransientText & vbCrLf & vbTab & "Transient Special Condition set - transient data will be ignored"
            End If

            If Me.PctDependentValues = 1 Then
                TransientText = TransientText & vbCrLf & vbTab & "Dependent values are a percent of steady-state values"
            End If

            ' NumSetsToUse is the last table index to print; i is the start index here and is
            ' reused as the point counter inside the loop.
            NumSetsToUse = 0
            i = 0

            Select Case Me.AbsoluteTime
                Case 0
                    TransientText = TransientText & vbCrLf & vbTab & "Time Data"
                Case 1
                    TransientText = TransientText & vbCrLf & vbTab & "Single Event Transient Data"
                Case 2
                    TransientText = TransientText & vbCrLf & vbTab & "First Event of Cyclic Dual Event Transient Data"
                    NumSetsToUse = 1
                Case 3
                    TransientText = TransientText & vbCrLf & vbTab & "First Event of Sequential Dual Event Transient Data"
                    NumSetsToUse = 1
            End Select

            For j = i To NumSetsToUse

                ' A table without varying data is skipped, so in a dual-event mode the second
                ' table may be printed without the first.
                If TransientData(j).YDataVaries(1) Then

                    ' The second table is set off by a blank line and a heading naming its event
                    ' mode.
                    If j = 1 Then
                        TransientText = TransientText & vbCrLf
                        Select Case Me.AbsoluteTime
                            Case 2
                                TransientText = TransientText & vbCrLf & vbTab & "Second Event of Cyclic Dual Event Transient Data"
                            Case 3
                                TransientText = TransientText & vbCrLf & vbTab & "Second Event of Sequential Dual Event Transient Data"
                        End Select
                    End If

                    ' Event details are written for every event mode; start-time tables have none.
                    If Me.AbsoluteTime >= 1 Then
                        TransientText = TransientText & vbCrLf & vbTab & "Event Parameter: " & GetEventText(EventParameter(j), False)

                        ' EventParameterType decides where the event is measured: -1 one pipe end,
                        ' -2 two pipe ends, 1 to 3 a junction; a location of 1 is written as inlet
                        ' and any other value as outlet.
                        Select Case PIPEMod.EventParameterType(Me.EventParameter(j))
                            Case -1
                                TransientText = TransientText & vbCrLf & vbTab & "Event Location: Pipe " & ToSTR(Me.EventFirstObject(j))

                                If (Me.EventFirstLocation(j) = 1) Then
                                    TransientText = TransientText & " inlet"
                                Else
                                    TransientText = TransientText & " outlet"
                                End If

                            Case -2
                                TransientText = TransientText & vbCrLf & vbTab & "Event First Location: Pipe " & ToSTR(Me.EventFirstObject(j))

                                If (Me.EventFirstLocation(j) = 1) Then
                                    TransientText = TransientText & " inlet"
                                Else
                                    TransientText = TransientText & " outlet"
                                End If
                                TransientText = TransientText & vbCrLf & vbTab & "Event Second Location: Pipe " & ToSTR(Me.EventSecondObject(j))

                                If (Me.EventSecondLocation(j) = 1) Then
                                    TransientText = TransientText & " inlet"
                                Else
                                    TransientText = TransientText & " outlet"
                                End If

                            Case 1, 2, 3
                                TransientText = TransientText & vbCrLf & vbTab & "Event Location: Junction " & ToSTR(Me.EventFirstObject(j))
                        End Select

                        TransientText = TransientText & vbCrLf & vbTab & "Event Criteria: "
                        ' Parameters 0 to 7 and 11 to 30 compare a value with an operator; 8 to 10
                        ' use valve state text instead, with 10 asking for the transition wording.
                        Select Case Me.EventParameter(j)
                            Case 0, 1, 2, 3, 4, 5, 6, 7, 11 To 30
                                TransientText = TransientText & GetOperatorText(Me.EventOperator(j)) & " " & _
                                                ToSTR(Me.EventValue(j)) & " " & Me.EventValueUnits(j)
                            Case 8, 9   'valve states
                                TransientText = TransientText & GetValveStateText(Me.EventOperator(j), False)
                            Case 10     'valve transition text
                                TransientText = TransientText & GetValveStateText(Me.EventOperator(j), True)
                        End Select
                    End If

                    ' FlowType picks the heading; in percent mode the column is labelled as
                    ' percent of steady value instead of with the flow units.
                    If Me.FlowType = 0 Then
                        TransientText = TransientText & vbCrLf & vbTab & "Time" & vbTab & "Vol. Flow Rate "
                    ElseIf Me.FlowType = 1 Then
                        TransientText = TransientText & vbCrLf & vbTab & "Time" & vbTab & "Mass Flow Rate "
                    End If

                    If PctDependentValues = 0 Then
                        TransientText = TransientText & AddParen(Me.FlowUnits, False)
                    Else
                        TransientText = TransientText & AddParen("Percent of Steady Value", False)
                    End If

                    ' The builder is emptied for each table, so the points of the first table are
                    ' not repeated under the second.
                    LocalStr.Clear()

                    'MERGE NOTE: formating issues
                    For i = 1 To Me.TransientData(j).NumDataPoints
                        ' Each point line holds the time and then the value of Y group 1, both in
                        ' their ToString form.
                        LocalStr.Append(vbCrLf & vbTab & Me.TransientData(j).XValue(i).ToString & vbTab & _
                            Me.TransientData(j).YValue(i, 1).ToString())

                    Next i

                    TransientText = TransientText & LocalStr.ToString()

                    ' Integer compared with True under Option Strict Off: True converts to -1, the
                    ' value the RepeatTransient setter stores.
                    If mvarRepeatTransient(j) = True Then
                        TransientText = TransientText & vbCrLf & vbTab & "Repeat data at end"
                    End If
                End If
            Next j
        End If

        Return (TransientText)

    End Function


    ''' <summary>
    ''' Applies one external change request: the current value is copied into a local,
    ''' ChangeIntegerValue or ChangeSingleValue applies ChangeCode and the new value to that local
    ''' and sets the return code, and only a result that passes the checks here is written back.
    ''' Parameter IDs not handled here return chngerrInvalidParamID.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum

        ' Return values for the ChangeJctSpecificParams call
        '   0 = Operation completed with no errors
        '   1 = Change operation is not allowed for this object type
        '   2 = Entered data is the wrong type for that parameter
        '   3 = Entered value is invalid
        '   4 = No error, but command is different than entered value because of another condition set by another parameter
        '   5 = Dependent data must be manually cleared before this option can be used

        'This function is only used when receiving field change instructions from an external program.
        'It is not called by the GUI, or used in normal program operation.

        If EXE_Mode Then On Error Resume Next

        Dim FlowLocal As Single

        'Catch and exit errors caused by calls to unsupported data items. This should not happen, but can.
        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone


        Select Case PrameterID

            ' The special condition value is only checked: 0 and 1 return chngerrNone, anything
            ' else chngerrParamValueInvalid.
            Case ChangeParamsEnum.prmPipeSpecialCond
                Select Case NewIntParam
                    Case 0, 1
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select

            Case ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 refuses any change. Of the levels, only 0,
                ' cost-report-only and cost-in-objective may be set; the discrete sizing level is
                ' refused.
                If Me.OptimizeFlag <> -1 Then
                    Dim IntegerLocal As Integer
                    IntegerLocal = Me.OptimizeFlag

                    ChangeIntegerValue(ChangeCode, NewIntParam, IntegerLocal, ChangeJctSpecificParams)

                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then

                        Select Case IntegerLocal
                            Case 0, optnlevelCost, optnlevelSizeWithCost
                                Me.OptimizeFlag = IntegerLocal
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case ChangeParamsEnum.prmJctFlowKnownFlowSet
                FlowLocal = Me.Flow
                ChangeSingleValue(ChangeCode, NewSingleParam, FlowLocal, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    ' A new flow must be above zero; a result of 0 or less leaves Flow unchanged.
                    If FlowLocal > 0 Then
                        Me.Flow = FlowLocal
                    Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmJctFlowKnownFlowTemp
                ' Temperature can only change when heat transfer is modeled, otherwise
                ' chngerrParamConflict is returned. A value above zero is taken directly; zero or
                ' below is accepted only if it is above absolute zero when converted to Rankine,
                ' so -10 on the Fahrenheit scale, about 449.67 Rankine, is accepted.
                If IsHeatTransferModeled() Then
                    FlowLocal = Me.Temperature
                    ChangeSingleValue(ChangeCode, NewSingleParam, FlowLocal, ChangeJctSpecificParams)

                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        If FlowLocal > 0 Then
                            Me.Temperature = FlowLocal
                        Else
                            Dim ToRankineLocal As Single

                            ToRankineLocal = ConvertTemperature(FlowLocal, Me.TemperatureUnits, "deg. R")

                            If ToRankineLocal > 0 Then
                                Me.Temperature = FlowLocal
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case Else

                'This is not a valid parameter for this object type
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID

        End Select

    End Function


    Public Function RemoveNonCustomData(ByRef InString As String) As String

        Dim ReturnString As String

        ' This function returns the string that has removed all junction type data
        ' This will need to be included at a later date when we use the data string
        ' with the Custom Junction Data data string for use with the optimizers CFA and penstock

        If EXE_Mode Then On Error Resume Next

        ReturnString = InString

        RemoveNonCustomData = ReturnString

    End Function


    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, _
                                        ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        '
        ' This routine is used to create a list of errors in the Property
        ' Definitions of junction data.
        ' Inputs:
        '       PrevLineNumber      Value of last property returned.
        '       ReturnStatus        0: return Undefined Properties
        '                           1: return Defined Properties
        '                           2: return ALL Properties
        '       DefinitionOnly      True: strip out "Defined" and "Undefined"
        '                           keeping just variable type
        'Output
        '       PrevLineNumber      Variable property number identifier.
        '       DefinedString       String to print for the given property.
        '                           This is set to "" if all properties
        '                           have been output.
        ' Call first with PrevLineNumber = -2, that does the initialization
        ' Next call with PrevLineNumber = -1,then for each property, call with the
        ' PrevLineNumber returned on the previous call.
        '
        '----------------------------------------------------------------

        If EXE_Mode Then On Error Resume Next

        Dim NumDefinedProps, j, PropPtr As Integer

        ' The -2 call empties the list and allocates slots 1 to 10; it must come before
        ' JctConnectionsOK and JctPropertiesOK, which write into these arrays. One call of each
        ' after the reset adds at most six entries, within the ten slots.
        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub                ' Do all intitializations
        End If

        ' Any negative PrevLineNumber starts at the first entry and, as the end of the method
        ' shows, only counts matches, returning that count in PrevLineNumber with an empty string;
        ' 0 or a positive number starts after that entry and returns one string.
        If PrevLineNumber < 0 Then  ' No previous returned property
            PropPtr = 1
        Else                        ' Start with next available property
            PropPtr = PrevLineNumber + 1
        End If

        If PropPtr > mvarNumPropDefs Then
            ' Exceeded the number of properties defined so return a zero
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        NumDefinedProps = 0
        ' Look for properties that contain the right status
        ' from (PropPtr) to (NumPropDefs)
        For j = PropPtr To mvarNumPropDefs
            ' Worked: statuses 1, 0, 1 with ReturnStatus 1. A call with 0 returns entry 1 and
            ' PrevLineNumber 1; a call with 1 skips entry 2 and returns entry 3 with
            ' PrevLineNumber 3; a call with 3 finds 4 above the count and returns 0 with an empty
            ' string. A call with -1 returns the count 2.
            If mvarPropDefStatus(j) = ReturnStatus Or ReturnStatus = 2 Then
                ' This is the right status to output so print it out
                If PrevLineNumber < 0 Then
                    NumDefinedProps = NumDefinedProps + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(j)
                    Else
                        If mvarPropDefStatus(j) = 0 Then
                            ' Property not defined
                            DefinedString = mvarPropDefString(j) & " = Undefined"
                        Else
                            ' Property is defined
                            DefinedString = mvarPropDefString(j) & " = Defined"
                        End If
                    End If
                    PrevLineNumber = j
                    Exit For
                End If
            Else       ' No more of this status
                ' When the last entry does not match, the walk also ends with 0 and an empty
                ' string.
                If j = mvarNumPropDefs And PrevLineNumber >= 0 Then
                    PrevLineNumber = 0
                    DefinedString = ""
                End If
            End If
        Next j

        If PrevLineNumber < 0 Then
            PrevLineNumber = NumDefinedProps
            DefinedString = ""
        End If

    End Sub


    ''' <summary>
    ''' Restores the multi-display list from the snapshot of MakeTempJctTypeMDSettings by clearing
    ''' the list and re-adding each stored code in order; with ClearTempOnly it only drops the
    ''' snapshot. Without a snapshot, mvarMDStore is Nothing when the restore loop reads it.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)

        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        If ClearTempOnly Then
            'Called prior to starting the OK process.  Once this routine
            'is called, the ResetJctTypeMDToTempSettings routine
            'restore the junction type MD settings to the old value.
            mvarMDStore = Nothing
        Else
            Call ClearAllJctTypeMDParams()

            For j = 1 To mvarMDStore.NumElements
                ' SetJctTypeMDParam with True only appends codes not yet present, so a code
                ' appears at most once after the restore.
                SetJctTypeMDParam(mvarMDStore(j), True)
            Next j

        End If

    End Sub


    ''' <summary>
    ''' A new CDynArray replaces any earlier snapshot, and codes 1 to mvarNumMDParameters are added
    ''' in list order.
    ''' </summary>
    Public Sub MakeTempJctTypeMDSettings()

        'Makes a temporary version of the junction type MD settings array
        'for comparing the old and new junction data sets with each other.
        If EXE_Mode Then On Error Resume Next

        mvarMDStore = Nothing
        mvarMDStore = New CDynArray



        Dim MDParamLocal As Integer
        For MDParamLocal = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(MDParamLocal), -1)
        Next MDParamLocal


    End Sub

    ''' <summary>
    ''' Copies the multi-display list from the data of this type held by AllJctTypeObj, read through
    ''' NumMDParams and the default MDParam property, so this junction gets the same column codes in
    ''' the same order.
    ''' </summary>
    Public Sub TransferMDSettings()

        If EXE_Mode Then On Error Resume Next
        Dim j As Integer
        Dim LocalJctFlowKnown As CJctFlowKnown

        LocalJctFlowKnown = AllJctTypeObj.JFlowKnown

        mvarNumMDParameters = LocalJctFlowKnown.NumMDParams
        ' ReDim without Preserve discards the old list before the copy; index 0 is allocated but
        ' not filled.
        ReDim mvarMDParameters(mvarNumMDParameters)

        For j = 1 To mvarNumMDParameters
            mvarMDParameters(j) = LocalJctFlowKnown.MDParam(j)
        Next j

        LocalJctFlowKnown = Nothing

    End Sub


    ''' <summary>
    ''' Appends the cells of one column group to ClipString, each preceded by a tab. The number of
    ''' cells per code must match the headers LoadJctTypeMDHeader adds for it; for example Flow
    ''' gives value, units and, in settling slurry mode, the slurry flow type, three cells under
    ''' three headers.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, _
                                 ByRef ParamNum As Integer, ByRef ClipString As String)

        If EXE_Mode Then On Error Resume Next

        Select Case ParamNum

            Case JCTOBJBUTPOS
                If Position = 0 Then
                    ClipString = ClipString & vbTab & "Inflow"
                ElseIf Position = 1 Then
                    ClipString = ClipString & vbTab & "Outflow"
                End If

            Case JCTOBJBUTFLOW
                If UnitsExist(FlowUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(Flow)
                    ClipString = ClipString & vbTab & Trim(FlowUnits)
                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab & SlurryFlowText(SlurryFlowType)
                    End If
                Else
                    ' With no units, blank cells are still written so the later columns stay
                    ' aligned with their headers.
                    ClipString = ClipString & vbTab & vbTab
                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab
                    End If
                End If

            Case JCTOBJBUTTEMP
                If UnitsExist(TemperatureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(Temperature)
                    ClipString = ClipString & vbTab & Trim(TemperatureUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If

            Case JCTOBJBUTFLUID
                If EmptyString(FluidName) = False Then
                    ClipString = ClipString & vbTab & Trim(FluidName)
                Else
                    ClipString = ClipString & vbTab
                End If

            Case JCTOBJBUTLOSSFCTR
                ClipString = ClipString & vbTab & ToSTR(LossValue)

            Case JCTOBJBUTFIRSTTR
                ' Transient cells are only written when transient features are shown, the same
                ' condition LoadJctTypeMDHeader uses for their headers.
                If ShowTransientFeatures() Then
                    If TransientData(0).NumDataPoints <> 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If

            Case JCTOBJBUTSECONDTR
                If ShowTransientFeatures() Then
                    If TransientData(1).YDataVaries(1) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If

            Case JCTOBJBUTPCTVALUES
                If ShowTransientFeatures() Then
                    ' Yes here means absolute values, matching the header Absolute Transient Data:
                    ' PctDependentValues 0 gives Yes.
                    If PctDependentValues = 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If

            Case JCTOBJBUTTRNSLNTSPLCOND
                If ShowTransientFeatures() Then
                    Select Case TransientSpecialCondition
                        Case 0
                            ClipString = ClipString & vbTab & "None"
                        Case 1
                            ClipString = ClipString & vbTab & "Ignore Transient"
                        Case 2
                            ClipString = ClipString & vbTab & "No Reflections"
                    End Select
                End If

            Case JCTOBJBUTREPEAT
                If ShowTransientFeatures() Then
                    ' Only the first table's repeat flag is shown in this cell.
                    If RepeatTransient(0) <> False Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If

            Case JCTOBJBUTTRNSLNTSTRT
                If ShowTransientFeatures() Then
                    ' Any nonzero AbsoluteTime is shown simply as Event.
                    If AbsoluteTime = 0 Then
                        ClipString = ClipString & vbTab & "Start Time"
                    Else
                        ClipString = ClipString & vbTab & "Event"
                    End If
                End If

            Case JCTOBJBUTFIRSTEVENT
                If ShowTransientFeatures() Then
                    If EventParameter(0) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If

            Case JCTOBJBUTSECONDEVENT
                If ShowTransientFeatures() Then
                    If EventParameter(1) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If

            Case JCTOBJBUTOPTLVLPIPE
                ' The same levels as in the edit grid with shorter labels; any other level shows
                ' None.
                If mvarOptimizeFlag = optnlevelSizeJunctions Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = optnlevelSizeWithCost Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = optnlevelCost Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If

            Case JCTOBJBUTOPTDB
                ClipString = ClipString & vbTab & Trim(JctCostDBDesc)

            Case JCTOBJBUTPERIODIC
                ClipString = ClipString & vbTab & GetAppliedYesNo(Periodic)

            Case JCTOBJBUTSINE
                ClipString = ClipString & vbTab & GetAppliedYesNo(ChoppedSine)

            Case JCTOBJBUTFREQUENCY
                ClipString = ClipString & vbTab & ToSTR(Frequency)

            Case JCTOBJBUTAMPLITUDE
                ClipString = ClipString & vbTab & ToSTR(Amplitude)
                ClipString = ClipString & vbTab & Trim(AmplitudeUnits)

            Case JCTOBJBUTREFERENCEPRESSURE
                ClipString = ClipString & vbTab & ToSTR(ReferencePressure)
                ClipString = ClipString & vbTab & Trim(ReferencePressureUnits)

        End Select

    End Sub


    ''' <summary>
    ''' Adds the header text for one code's columns, advancing GridCol once per column, so after the
    ''' call GridCol holds the last column used; FillJctTypeMDGrid must write the same number of
    ''' cells in the same order.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)

        If EXE_Mode Then On Error Resume Next

        With LocalGrid


            Select Case ParamNum

                Case JCTOBJBUTPOS
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Type"
                    ' Set Type to Left which has a value of 2 in flexgrid
                    SetGridColAlignment(LocalGrid, 2, GridCol, 1, 3)

                Case JCTOBJBUTFLOW
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Flow"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Flow" & vbCrLf & "Units"
                    ' Set Flow Units to Left which has a value of 2 in flexgrid
                    SetGridColAlignment(LocalGrid, 2, GridCol, 1, 3)

                    ' The third Flow column exists only in settling slurry mode, as in
                    ' FillJctTypeMDGrid.
                    If (SlurryMode() = slurrymodeEnum.slurrymodeSettling) Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Flow" & vbCrLf & "Type"

                        ' Set Flow Type to Left which has a value of 2 in flexgrid
                        SetGridColAlignment(LocalGrid, 2, GridCol, 1, 3)
                    End If

                Case JCTOBJBUTTEMP
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Temperature"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Temperature" & vbCrLf & "Units"
                    ' Set Temp. Units to Left which has a value of 2 in flexgrid
                    SetGridColAlignment(LocalGrid, 2, GridCol, 1, 3)

                Case JCTOBJBUTFLUID
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Fluid"
                    ' Set Fluid to Left which has a value of 2 in flexgrid
                    SetGridColAlignment(LocalGrid, 2, GridCol, 1, 3)

                Case JCTOBJBUTLOSSFCTR
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Factor"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)

                Case JCTOBJBUTFIRSTTR
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First Transient" & vbCrLf & "Data"
                        SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)
                    End If

                Case JCTOBJBUTSECONDTR
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second Transient" & vbCrLf & "Data"
                        SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)
                    End If

                Case JCTOBJBUTFIRSTEVENT

                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "First" & vbCrLf & "Event"
                        SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)
                    End If


                Case JCTOBJBUTSECONDEVENT
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Second" & vbCrLf & "Event"
                        SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)
                    End If


                Case JCTOBJBUTPCTVALUES
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Absolute" & vbCrLf & "Transient Data"
                        SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)
                    End If

                Case JCTOBJBUTTRNSLNTSPLCOND
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Special Condition"
                        SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)
                    End If


                Case JCTOBJBUTREPEAT
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Repeat" & vbCrLf & "Transient"
                        SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)
                    End If


                Case JCTOBJBUTTRNSLNTSTRT
                    If ShowTransientFeatures() Then
                        GridCol = GridCol + 1
                        .Col = GridCol
                        .Text = "Transient" & vbCrLf & "Start"
                        SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)
                    End If


                Case JCTOBJBUTPERIODIC
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Periodic" & vbCrLf & "Flow"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)


                Case JCTOBJBUTSINE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Chopped" & vbCrLf & "Sine"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)


                Case JCTOBJBUTFREQUENCY
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Frequency" & vbCrLf & "1/s"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)


                ' Amplitude and reference pressure each take two columns, value then units, in the
                ' same order FillJctTypeMDGrid writes them.
                Case JCTOBJBUTAMPLITUDE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Periodic" & vbCrLf & "Amplitude"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Periodic" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)

                Case JCTOBJBUTREFERENCEPRESSURE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Pressure"
                    SetGridColAlignment(LocalGrid, 8, GridCol, 1, 3)

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Reference" & vbCrLf & "Pressure Units"
                    ' Set Pressure Units to Left which has a value of 2 in flexgrid
                    SetGridColAlignment(LocalGrid, 2, GridCol, 1, 3)

                Case JCTOBJBUTOPTLVLPIPE
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    ' Set Sizing Level to Center which has a value of 5 in flexgrid
                    SetGridColAlignment(LocalGrid, 5, GridCol, 1, 3)

                Case JCTOBJBUTOPTDB
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbCrLf & "Database"
                    ' Set Jct Cost Database to Left which has a value of 2 in flexgrid
                    SetGridColAlignment(LocalGrid, 2, GridCol, 1, 3)

            End Select


        End With

    End Sub


    ''' <summary>
    ''' Linear search returning the 1-based position of Param in the multi-display list, or 0 when
    ''' it is absent; callers read 0 as not selected.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer

        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        MDParamIndex = 0

        For j = 1 To mvarNumMDParameters
            If mvarMDParameters(j) = Param Then
                MDParamIndex = j
                Exit Function
            End If
        Next j

    End Function


    ''' <summary>
    ''' Appends Param when it is selected and absent, or removes it and closes the gap when it is
    ''' deselected and present; other combinations change nothing, so a code never appears twice.
    ''' Worked: the list 101, 103, 105 with 103 deselected becomes 101, 105 and the count drops to
    ''' 2.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)

        Dim j, ListLoc As Integer

        If EXE_Mode Then On Error Resume Next

        ListLoc = MDParamIndex(Param)

        If Selected = True And ListLoc = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Selected = False And ListLoc > 0 Then
            For j = ListLoc + 1 To mvarNumMDParameters
                mvarMDParameters(j - 1) = mvarMDParameters(j)
            Next j
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub

    ''' <summary>
    ''' Inserts this junction type's selectable columns into the checked list after InsertLineNum,
    ''' leaving InsertLineNum on the last inserted line, then ticks each item whose code is already
    ''' in the multi-display list. Temperature is offered only below complexity level 100, transient
    ''' items only when transient features are shown, and sizing items only with automated sizing.
    ''' </summary>
    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)

        Dim j As Integer

        If EXE_Mode Then On Error Resume Next
        With LocalList
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Special Condition", JCTOBJBUTSPCLCONDN)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Flow Type", JCTOBJBUTPOS)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Flow", JCTOBJBUTFLOW)

            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Temperature", JCTOBJBUTTEMP)
            End If
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Fluid Name", JCTOBJBUTFLUID)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss factors", JCTOBJBUTLOSSFCTR)
            If ShowTransientFeatures() Then

                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "First Transient Data", JCTOBJBUTFIRSTTR)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Second Transient Data", JCTOBJBUTSECONDTR)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Absolute Transient Data", JCTOBJBUTPCTVALUES)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Transient Special Condition", JCTOBJBUTTRNSLNTSPLCOND)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Repeat Transient", JCTOBJBUTREPEAT)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Transient Start", JCTOBJBUTTRNSLNTSTRT)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "First Event", JCTOBJBUTFIRSTEVENT)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Second Event", JCTOBJBUTSECONDEVENT)
            End If

            If IsAutomatedSizingUsedAny() Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", JCTOBJBUTOPTLVLPIPE)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", JCTOBJBUTOPTDB)
            End If

            ' Items are ticked only after BindEnd, looked up by their position j in AFTList.
            .BindEnd()

        End With

        With LocalList
            For j = 0 To .AFTList.Count - 1
                Dim ListLoc As Integer
                Dim ListLocal As AFTListItem

                ListLocal = .AFTList(j)
                ListLoc = MDParamIndex(ListLocal.Value)

                If ListLoc > 0 Then
                    .SetItemChecked(j, True)
                End If

            Next

        End With

    End Sub

    Public Function GetCustomHeader() As String

        GetCustomHeader = "[Flow List]"

    End Function


    ''' <summary>
    ''' Reads the fields written by BuildJctTypeData in the same order, moving IPos through
    ''' DataString and passing ErrFlag to each field read. CustomJctDataOnly skips the sizing,
    ''' transient and event block just as BuildJctTypeData leaves it out, and the periodic and
    ''' reference-pressure fields are read only when DataStringVersion is 3 or more.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, _
                                          ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, _
                                          Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)

        If EXE_Mode Then On Error Resume Next

        Dim i, TempValue As Integer
        Dim TempString As String

        GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, Flow, ErrFlag)
        GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)

        ' A stored FlowType of 0 becomes 1 with FlowUnits set to None, the same default
        ' InitializeJctType uses, so after parsing FlowType is never 0.
        If FlowType = 0 Then
            FlowType = 1
            FlowUnits = "None"
        End If
        GetIntegerData(DataString, IPos, SepType, Position, ErrFlag)
        GetSingleData(DataString, IPos, SepType, Temperature, ErrFlag)
        GetStringData(DataString, IPos, SepType, TemperatureUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, LossValue, ErrFlag)
        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        ' AddFluidComma reverses the RemoveFluidComma that BuildJctTypeData applies to the fluid
        ' name.
        Me.FluidName = AddFluidComma(TempString, True)

        If CustomJctDataOnly = False Then

            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            Me.JctCostDBDesc = AddFluidComma(TempString, True)
            '
            GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            ' TransientSpecialCondition is set through its property, so the parent junction
            ' receives the value too.
            GetIntegerData(DataString, IPos, SepType, TempValue, ErrFlag)
            Me.TransientSpecialCondition = TempValue
            ' Repeat flags are read straight into the integer fields, bypassing the Boolean
            ' property.
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, TempValue, ErrFlag)
            AbsoluteTime = TempValue

            'this section should remain in parse in case I need to parse the data without the
            'objects existing or in a scenaraio.

            For i = 0 To 1
                GetIntegerData(DataString, IPos, SepType, EventParameter(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, EventOperator(i), ErrFlag)
                GetSingleData(DataString, IPos, SepType, EventValue(i), ErrFlag)
                GetStringData(DataString, IPos, SepType, EventValueUnits(i), ErrFlag, True)
                GetIntegerData(DataString, IPos, SepType, EventFirstLocation(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, EventFirstObject(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, EventSecondLocation(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, EventSecondObject(i), ErrFlag)
            Next i

            '*********
            ClearAllTransientData(0)
            TransientData(0).ParseDataSetData(DataString, IPos, True)
            ClearAllTransientData(1)
            TransientData(1).ParseDataSetData(DataString, IPos, True)

        End If

        GetIntegerData(DataString, IPos, SepType, SlurryFlowType, ErrFlag)
        ' Outside settling slurry mode the slurry flow type is forced to 0, whatever the data
        ' string held.
        If SlurryMode() <> slurrymodeEnum.slurrymodeSettling Then SlurryFlowType = 0

        If DataStringVersion >= 3 Then
            GetIntegerData(DataString, IPos, SepType, Periodic, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, ChoppedSine, ErrFlag)
            GetSingleData(DataString, IPos, SepType, Frequency, ErrFlag)
            GetSingleData(DataString, IPos, SepType, Amplitude, ErrFlag)
            GetStringData(DataString, IPos, SepType, AmplitudeUnits, ErrFlag, True)
            GetIntegerData(DataString, IPos, SepType, UseReferencePressure, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, ReferencePressureType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, ReferencePressure, ErrFlag)
            GetStringData(DataString, IPos, SepType, ReferencePressureUnits, ErrFlag, True)
        End If


    End Sub


    ''' <summary>
    ''' With TerminateObject the table object is dropped; otherwise it is kept but emptied, left
    ''' with one Y group, X units set to the preferred time units and Y units reset to None, the
    ''' same state InitializeJctType gives a new table.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then

            mvarTransientData(Index) = Nothing

        Else
            'here want to set initial value for time dat XUnits to preferred units
            With mvarTransientData(Index)
                .ClearAllXYData()
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(UNIT_TIME)
                .YUnits(1) = "None"    ' Make sure the stored units are cleared
            End With
        End If

    End Sub


    ''' <summary>
    ''' Resets this junction to defaults and hands back its type name, the pipe limit of 1 and
    ''' special condition 0. It is also where the two transient tables are created, so it must run
    ''' before any method that reads TransientData.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)

        If EXE_Mode Then On Error Resume Next

        'return data to programs
        JctName = JctTypeName  'Helpful for dialog
        MaxNumPipes = mvarMaxNumPipes

        'Set all values to a default
        SpcCond = 0
        Me.FlowType = 1
        Me.Flow = 0
        Me.FlowUnits = "None"
        Me.Position = 0
        Me.TemperatureUnits = "None"
        Me.LossValue = 0
        Me.FluidName = "None"
        Me.SlurryFlowType = 0
        Me.SlurryFlowMultiplier = 1

        Dim ii As Integer
        For ii = 0 To 1
            'need to associate unit with the transient data
            mvarTransientData(ii) = New CRawDataSet
            With mvarTransientData(ii)
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(UNIT_TIME)
                .YUnits(1) = "None"     ' Make sure the stored units are cleared
            End With
            ' -1 marks each event field as unset; the grid, popup and multi-display code treat a
            ' negative event parameter as undefined.
            mvarEventParameter(ii) = -1
            mvarEventOperator(ii) = -1
            mvarEventValueUnits(ii) = "None"
            mvarEventFirstLocation(ii) = -1
            mvarEventFirstObject(ii) = -1
            mvarEventSecondLocation(ii) = -1
            mvarEventSecondObject(ii) = -1
        Next ii

        Me.PctDependentValues = 0
        Me.TransientSpecialCondition = 0
        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0
        Me.AbsoluteTime = 0
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"

        Me.Periodic = 0
        Me.ChoppedSine = 0
        Me.Frequency = -1
        Me.AmplitudeUnits = "None"
        Me.UseReferencePressure = 0
        Me.ReferencePressureType = ParameterData.PressureType
        Me.ReferencePressureUnits = "None"

        ' Capability flags for this type: events, cost data, special condition and transient data
        ' are flagged True; pipe values, restricted area, constraints, transient output and
        ' reference pressure are flagged False.
        JctHasPipeValues = False
        JctHasRestrictedArea = False
        JctHasConstraints = False
        JctHasEvents = True
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        Me.JctSupportsTransientDataInOutfile = False
        Me.JctSupportsReferencePressure = False

        JctDirectionalType = False

        NumTransientOutput = 0
        NumTransientDataTypes = 0

    End Sub


    ''' <summary>
    ''' Appends one time and value point to table Index, 0 or 1, in Y group 1.
    ''' </summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        Dim NumDataPoints As Integer

        If EXE_Mode Then On Error Resume Next

        With mvarTransientData(Index)
            NumDataPoints = .AddXYData(Time, Trans, 1, -2, False)
        End With

    End Sub

    ''' <summary>
    ''' The assigned flow of the first transient table at the simulation time, or, with events, of
    ''' the table of the last event taken (the junction's TransEventFlag) from that event's time
    ''' (none yet: the steady flow), in the table's flow units or in percent of the steady flow, in
    ''' lbm/sec times the slurry multiplier, as SetupInitialSolverData sets the steady flow.
    ''' </summary>
    Public Sub TransientUpdate()
        Dim Value As Single
        Dim n As Integer
        ' Worked: with AbsoluteTime 0, n stays 0 and the first table is used; with events, a
        ' TransEventFlag of 2 picks table 1, and a flag of 0 gives n = -1, so FlowSolver keeps its
        ' value.
        If AbsoluteTime <> 0 Then n = JctObj(ParentJctIndex).TransEventFlag - 1
        If Not TransientExists Or n < 0 Then Exit Sub
        Value = SolveMod.TransientTableValue(mvarTransientData(n), RepeatTransient(n), JctObj(ParentJctIndex).EventStartTime)
        ' Worked: percent mode with SteadyFlow 10, multiplier 1 and a table value of 50 gives
        ' FlowSolver 5. Absolute values are converted from the table's own Y units, not from
        ' FlowUnits.
        If PctDependentValues = 0 Then
            FlowSolver = Value * Convert_To_lbm_s(mvarTransientData(n).YUnits(1)) * SlurryFlowMultiplier
        Else
            FlowSolver = SteadyFlow * SlurryFlowMultiplier * Value / 100
        End If

    End Sub

    ''' <summary>
    ''' Writes every field with a leading comma, so the result starts with a comma; numbers go
    ''' through CDecimalWrite(ToSTR()) and unit strings are trimmed. The order is the one
    ''' ParseJctTypeData reads and BuildJctTypeScenarioData counts: fields 1 to 8, then when
    ''' CustomJctDataOnly is False fields 9 to 31 and the two tables as 32 and 33, then fields 34 to
    ''' 43.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String

        'This function builds a string that contains all data needed
        'to define the junction.

        If EXE_Mode Then On Error Resume Next

        Dim LocalString As String
        Dim i As Integer

        LocalString = ""

        LocalString = LocalString & "," & CDecimalWrite(ToSTR(FlowType))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Flow))
        LocalString = LocalString & "," & Trim(FlowUnits)

        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Position))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Temperature))
        LocalString = LocalString & "," & Trim(TemperatureUnits)
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(LossValue))
        ' The fluid name passes through RemoveFluidComma here and through AddFluidComma when it is
        ' read back.
        LocalString = LocalString & "," & RemoveFluidComma(Me.FluidName, "", True)

        If CustomJctDataOnly = False Then
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            LocalString = LocalString & "," & RemoveFluidComma(JctCostDBDesc, "", True)
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(PctDependentValues))
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(TransientSpecialCondition))
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(0)))
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(1)))
            LocalString = LocalString & "," & CDecimalWrite(ToSTR(AbsoluteTime))

            'this section should remain in parse in case I need to parse the data without the
            'objects existing or in a scenaraio.
            For i = 0 To 1
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventParameter(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventOperator(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventValue(i)))
                LocalString = LocalString & "," & Trim(mvarEventValueUnits(i))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventFirstLocation(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventFirstObject(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventSecondLocation(i)))
                LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarEventSecondObject(i)))
            Next i

            '*********
            LocalString = LocalString & "," & mvarTransientData(0).BuildDataSetData(True)
            LocalString = LocalString & "," & mvarTransientData(1).BuildDataSetData(True)
        End If

        ' The trailing fields are always written, while ParseJctTypeData reads all but the slurry
        ' type only for data version 3 and above.
        LocalString = LocalString & "," & Trim(ToSTR(SlurryFlowType))

        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Periodic))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(ChoppedSine))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Frequency))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(Amplitude))
        LocalString = LocalString & "," & Trim(AmplitudeUnits)
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(UseReferencePressure))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(ReferencePressureType))
        LocalString = LocalString & "," & CDecimalWrite(ToSTR(ReferencePressure))
        LocalString = LocalString & "," & Trim(ReferencePressureUnits)

        Return LocalString

    End Function


    ''' <summary>
    ''' Builds the hover lines for this junction in PopArray slots 1 to i and stores i in
    ''' NumJctTypePopUpLines; slot 0 is not used. TypeFlag 2 adds lines for unset and default values
    ''' that TypeFlag 1 leaves out. Counting every branch, at most 14 lines are added, within the 20
    ''' slots allocated.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)

        If EXE_Mode Then On Error Resume Next

        'TypeFlag - (selects default for unspecified options)
        '           1 = Failure popup
        '           2 = Flow Model Grid Popup

        Dim i, MaxLines As Integer
        Dim DefaultLabel As String = "Unspecified"
        Dim PopArray() As String

        MaxLines = 20
        ReDim PopArray(MaxLines)
        i = 0

        ' Special condition 1 always appears as Closed; None appears only for TypeFlag 2.
        Select Case Parent.SpecialCondition
            Case 0
                If TypeFlag = 2 Then
                    i = i + 1
                    PopArray(i) = "Special Condition: None"
                End If
            Case 1
                i = i + 1
                PopArray(i) = "Special Condition: Closed"
        End Select

        If Position = 0 Then
            i = i + 1
            PopArray(i) = "Flow Type: Inflow"
        ElseIf Position = 1 Then
            i = i + 1
            PopArray(i) = "Flow Type: Outflow"
        End If

        If UnitsExist(FlowUnits) Then
            i = i + 1
            PopArray(i) = "Flow Rate: " & ToSTR(Flow) & " " & FlowUnits
            If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                PopArray(i) = PopArray(i) & " " & AddParen(SlurryFlowText(SlurryFlowType), False)
            End If
        ElseIf TypeFlag = 2 Then
            i = i + 1
            PopArray(i) = "Flow Rate: " & DefaultLabel
        End If

        ' Temperature is listed only for Position 0; otherwise only TypeFlag 2 with heat transfer
        ' modeled adds an Unspecified line.
        If UnitsExist(TemperatureUnits) And Position = 0 Then
            i = i + 1
            PopArray(i) = "Flow Temperature: " & ToSTR(Temperature) & " " & TemperatureUnits
        ElseIf TypeFlag = 2 Then
            If IsHeatTransferModeled() Then
                i = i + 1
                PopArray(i) = "Flow Temperature: " & DefaultLabel
            End If
        End If


        If EmptyString(FluidName) = False Then
            i = i + 1
            PopArray(i) = "Fluid= " & Trim(FluidName)
        Else
            i = i + 1
            PopArray(i) = "Fluid= " & DefaultLabel
        End If

        If LossValue > 0 Then
            i = i + 1
            PopArray(i) = "Loss Factor= " & ToSTR(LossValue)
        ElseIf TypeFlag = 2 Then
            i = i + 1
            PopArray(i) = "Loss Factor= 0"
        End If

        'Make sure we are defining transient data if the junction is
        'defined for use with the WH solver
        If ShowTransientFeatures() Then

            'First112 (Transient Start) if a potential input transient event is defined
            'or an initial value is defined for that event
            If (TypeFlag = 2) Or ((AbsoluteTime >= 1) And ((EventParameter(0) >= 0) Or (EventParameter(1) >= 0))) Then
                i = i + 1
                If EventParameter(0) < 0 Then
                    If TypeFlag = 2 Then
                        PopArray(i) = "First Event Undefined"
                    End If
                Else
                    PopArray(i) = "First Event Defined " & AddParen(GetEventText(EventParameter(0), False), False)
                End If

                'Same for second event
                If (AbsoluteTime >= 2) Or (TypeFlag = 2) Then
                    i = i + 1
                    If EventParameter(1) < 0 Then
                        If TypeFlag = 2 Then
                            PopArray(i) = "Second Event Undefined"
                        End If
                    Else
                        PopArray(i) = "Second Event Defined " & AddParen(GetEventText(EventParameter(1), False), False)
                    End If
                End If

            End If

            'Now look (115) at first if we use a transient command
            If TransientData(0).YDataVaries(1) Or TransientData(1).YDataVaries(1) Or TypeFlag = 2 Then
                i = i + 1

                Select Case AbsoluteTime
                    Case 0
                        PopArray(i) = "Transient Initiation: Start Time"
                    Case 1
                        PopArray(i) = "Transient Initiation: Single Event"
                    Case 2
                        PopArray(i) = "Transient Initiation: Cyclic Dual Events"
                    Case 3
                        PopArray(i) = "Transient Initiation: Sequential Dual Events"
                End Select

                i = i + 1
                PopArray(i) = "First Transient Data"
                If TransientData(0).YDataVaries(1) Then
                Else
                    PopArray(i) = PopArray(i) & " = None"
                End If

                If (AbsoluteTime >= 2) Or (TypeFlag = 2) Then
                    i = i + 1
                    PopArray(i) = "Second Transient Data"
                    If TransientData(1).YDataVaries(1) Then
                    Else
                        PopArray(i) = PopArray(i) & " = None"
                    End If
                End If

                If TypeFlag = 2 Then
                    i = i + 1
                    PopArray(i) = "Repeat Transient= "
                    If RepeatTransient(0) <> 0 Or RepeatTransient(1) <> 0 Then
                        PopArray(i) = PopArray(i) & "Yes"
                    Else
                        PopArray(i) = PopArray(i) & "No"
                    End If
                End If

                Select Case Me.TransientSpecialCondition
                    Case 0
                        If TypeFlag = 2 Then
                            i = i + 1
                            PopArray(i) = "Transient Special Condition: None"
                        End If
                    Case 1
                        i = i + 1
                        PopArray(i) = "Transient Special Condition: Ignore Data"
                    Case 2
                        i = i + 1
                        PopArray(i) = "Transient Special Condition: No Reflections"
                End Select

            Else

                Select Case Me.TransientSpecialCondition
                    Case 2
                        i = i + 1
                        PopArray(i) = "Transient Special Condition: No Reflections"
                End Select

            End If

        End If

        ' Same choice as FillJctTypeGrid: automated sizing wins over the cost report, and only
        ' cost-report-only counts as Included.
        If IsAutomatedSizingUsedAny() Then
            Select Case mvarOptimizeFlag
                Case optnlevelSizeJunctions
                    i = i + 1
                    PopArray(i) = "Sizing Level= Sized"
                Case optnlevelCost, optnlevelSizeWithCost
                    i = i + 1
                    If mvarOptimizeFlag = optnlevelSizeWithCost Then
                        PopArray(i) = "Sizing Level= Cost Used in Sizing"
                    Else
                        PopArray(i) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    i = i + 1
                    PopArray(i) = "Sizing Level= None"
            End Select

        ElseIf ShowFullCostInfo() Then

            Select Case mvarOptimizeFlag
                Case optnlevelCost
                    i = i + 1
                    PopArray(i) = "Cost Report= Included"
                Case Else
                    i = i + 1
                    PopArray(i) = "Cost Report= Not Included"
            End Select

        End If


        NumJctTypePopUpLines = i

        Return (PopArray)

    End Function


    ''' <summary>
    ''' Copies only the optimization level from another object of this type; CopyJctTypeFrom uses it
    ''' for that one field.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherFlowKnown As CJctFlowKnown)

        'Routine only copies the OK to the optimization settings for junction.
        If EXE_Mode Then On Error Resume Next

        With OtherFlowKnown
            mvarOptimizeFlag = .OptimizeFlag
        End With

    End Sub


    ''' <summary>
    ''' Copies the type data from another junction only when it is also of this type; otherwise
    ''' nothing changes. Transient tables are emptied and then filled by CopyMeFrom, and
    ''' TransientSpecialCondition goes through its property so the parent junction is updated as
    ''' well.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)

        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        If OtherJct.JctType = jctnumFLOWKNOWN Then
            With OtherJct.JFlowKnown
                Me.FlowType = .FlowType
                Me.Flow = .Flow
                Me.FlowUnits = .FlowUnits

                Me.Position = .Position
                Me.Temperature = .Temperature
                Me.TemperatureUnits = .TemperatureUnits
                Me.LossValue = .LossValue
                Me.FluidName = .FluidName
                Me.SlurryFlowType = .SlurryFlowType

                CopyOptimizationData(OtherJct.JFlowKnown)

                Me.PctDependentValues = .PctDependentValues
                Me.TransientSpecialCondition = .TransientSpecialCondition
                Me.RepeatTransient(0) = .RepeatTransient(0)
                Me.RepeatTransient(1) = .RepeatTransient(1)
                Me.AbsoluteTime = .AbsoluteTime


                For i = 0 To 1
                    Me.EventParameter(i) = .EventParameter(i)
                    Me.EventOperator(i) = .EventOperator(i)
                    Me.EventValue(i) = .EventValue(i)
                    Me.EventValueUnits(i) = .EventValueUnits(i)
                    Me.EventFirstLocation(i) = .EventFirstLocation(i)
                    Me.EventFirstObject(i) = .EventFirstObject(i)
                    Me.EventSecondLocation(i) = .EventSecondLocation(i)
                    Me.EventSecondObject(i) = .EventSecondObject(i)

                    Me.ClearAllTransientData(i)
                    Me.TransientData(i).CopyMeFrom(.TransientData(i))
                Next i



                Me.Periodic = .Periodic
                Me.ChoppedSine = .ChoppedSine
                Me.Frequency = .Frequency
                Me.Amplitude = .Amplitude
                Me.AmplitudeUnits = .AmplitudeUnits
                Me.UseReferencePressure = .UseReferencePressure
                Me.ReferencePressureType = .ReferencePressureType
                Me.ReferencePressure = .ReferencePressure
                Me.ReferencePressureUnits = .ReferencePressureUnits

            End With
        End If

    End Sub


    ''' <summary>
    ''' Checks that exactly one pipe is connected and that its sign agrees with Position, after
    ''' first correcting Position from that sign, and records a Pipe Connections entry in the
    ''' property list. Worked: PipeNumber(1) = 5 with Position 0 becomes Position 1 and passes;
    ''' PipeNumber(1) = -5 gives Position 0 and passes; a pipe number of 0 fails either way.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean

        JctConnectionsOK = True

        If Parent.NumberOfPipes <> 1 Then
            JctConnectionsOK = False
        End If

        If (Parent.NumberOfPipes) = 1 Then
            If (Parent.PipeNumber(1) > 0) And (Me.Position = 0) Then
                Me.Position = 1
            ElseIf (Parent.PipeNumber(1) < 0) And (Me.Position = 1) Then
                Me.Position = 0
            End If
        End If

        If Me.Position = 0 Then
            If Math.Sign(Parent.PipeNumber(1)) >= 0 Then
                JctConnectionsOK = False
            End If
        Else
            If Math.Sign(Parent.PipeNumber(1)) <= 0 Then
                JctConnectionsOK = False
            End If
        End If

        ' NumJctTypePipes is brought in line with the parent's pipe count.
        If Me.NumJctTypePipes <> Parent.NumberOfPipes Then Me.NumJctTypePipes = Parent.NumberOfPipes

        ' Status 1 is printed as Defined and 0 as Undefined by GetPropertyDefinedString.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If JctConnectionsOK Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If

    End Function


    ''' <summary>
    ''' Checks the inputs this type needs, adds one property entry per check and returns False if
    ''' any fails: flow units, temperature units for Position 0 when heat transfer is modeled, a
    ''' fluid name, and event value units for each event in use whose parameter type is 2 or less.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean

        Dim PropertiesOK As Boolean

        PropertiesOK = True

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Flow Rate"
        If UnitsExist(FlowUnits) = False Then
            PropertiesOK = False
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If

        If IsHeatTransferModeled() Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Flow Temperature"
            ' With Position 1 the temperature check always passes, even without units.
            If UnitsExist(TemperatureUnits) = False And Position = 0 Then
                PropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Fluid"
        If EmptyString(FluidName) = True Then
            PropertiesOK = False
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If

        ' Event value entries are only added when EventParameterType gives 2 or less, which
        ' includes the pipe types -1 and -2; the first event is labelled plain Event Value in
        ' single-event mode.
        If AbsoluteTime >= 1 And PIPEMod.EventParameterType(EventParameter(0)) <= 2 Then
            If AbsoluteTime = 1 Then
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Event Value"
            Else
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "First Event Value"
            End If

            If UnitsExist(EventValueUnits(0)) = False Then
                PropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        If AbsoluteTime >= 2 And PIPEMod.EventParameterType(EventParameter(1)) <= 2 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Second Event Value"

            If UnitsExist(EventValueUnits(1)) = False Then
                PropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' UseReferencePressure is an Integer combined with a Boolean by bitwise And under Option
        ' Strict Off: 1 And -1 is 1, so an enabled flag with missing units fails; this check adds
        ' no property-list entry.
        If (UseReferencePressure And Not UnitsExist(ReferencePressureUnits)) Then PropertiesOK = False

        Return PropertiesOK

    End Function


    ''' <summary>
    ''' Walks the scenario string and its parent's string field by field in the order of
    ''' BuildJctTypeData, letting CompareDataString append each chosen value to OutputString
    ''' according to ActionType, and returns OutputString. Fields 9 to 33 are skipped for ActionType
    ''' 3, the same block BuildJctTypeData leaves out for custom data, and the two tables go through
    ''' the scenario manager's raw-data routine.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, _
                                             ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, _
                                             ByRef ParentPos As Integer, ByRef ParentString As String, _
                                             ByRef NumParentPipes As Integer, ByRef SepType As Integer, _
                                             ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", _
                                             Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, _
                                             Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        'This function builds or parses the string containing all the scenario
        'data needed for a given junction.

        If EXE_Mode Then On Error Resume Next

        Dim j, m, CompareResult, ParentCompareResult As Integer
        Dim DataSource As datasourceEnum

        Dim OutputString, String1, String2 As String
        Dim DefaultValue As Boolean


        OutputString = ""

        ' With a negative ScenarioAppNum both data versions are set to this type's JctTypeVerNum.
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        For j = 1 To 8

            GetStringData(ScenarioString, IPos, SepType, String1, CompareResult, True)
            GetStringData(ParentString, ParentPos, SepType, String2, ParentCompareResult, True)
            '

            If j = 1 Then
                ' Field 1 is FlowType. When it reads as 0, from the scenario or else from the
                ' parent, fields 2 and 3 from the scenario are replaced by 0 and None with
                ' CompareResult 0, in step with ParseJctTypeData, which gives a FlowType of 0 the
                ' units None.
                DefaultValue = False
                If Len(String1) > 0 Then
                    If CInteger(String1, False) = 0 Then DefaultValue = True
                ElseIf Len(String2) > 0 Then
                    If CInteger(String2, False) = 0 Then DefaultValue = True
                End If
            ElseIf j = 2 And DefaultValue And Len(String1) > 0 Then
                ' Type 0 or 1
                CompareResult = 0
                String1 = "0"
            ElseIf j = 3 And DefaultValue And Len(String1) > 0 Then
                ' Unspecified flow rate
                CompareResult = 0
                String1 = "None"
            End If

            CompareDataString(ActionType, OutputString, String1, String2, DataSource, JctTypeDataSource, CompareResult, ParentCompareResult, 0)


            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(j, ScenarioName)
            End If

        Next j

        If ActionType <> 3 Then

            For j = 9 To 10

                GetStringData(ScenarioString, IPos, SepType, String1, CompareResult, True)
                GetStringData(ParentString, ParentPos, SepType, String2, ParentCompareResult, True)

                CompareDataString(ActionType, OutputString, String1, String2, DataSource, JctTypeDataSource, CompareResult, ParentCompareResult, 0)

                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(j, ScenarioName)
                End If
            Next j
        End If

        If ActionType <> 3 Then

            For j = 11 To 31

                GetStringData(ScenarioString, IPos, SepType, String1, CompareResult, True)
                GetStringData(ParentString, ParentPos, SepType, String2, ParentCompareResult, True)

                CompareDataString(ActionType, OutputString, String1, String2, DataSource, JctTypeDataSource, CompareResult, ParentCompareResult, 0)

                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(j, ScenarioName)
                End If
            Next j
        End If

        'Build the string for the first transient data set
        If ActionType <> 3 Then
            m = 32

            String1 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            OutputString = OutputString & String1

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(m, ScenarioName)
            End If
        End If

        'Build the string for the second transient data set
        If ActionType <> 3 Then
            m = 33

            String1 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            OutputString = OutputString & String1

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(m, ScenarioName)
            End If
        End If

        'Compare the next ten points (CFA specific)

        For j = 34 To 43

            ' Fields 34 to 43 are the slurry flow type and the nine periodic and
            ' reference-pressure fields, read for every ActionType.
            GetStringData(ScenarioString, IPos, SepType, String1, CompareResult, True)
            GetStringData(ParentString, ParentPos, SepType, String2, ParentCompareResult, True)

            CompareDataString(ActionType, OutputString, String1, String2, DataSource, JctTypeDataSource, CompareResult, ParentCompareResult, 0)

            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(j, ScenarioName)
            End If
        Next j

        BuildJctTypeScenarioData = OutputString

    End Function


    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)


        If EXE_Mode Then On Error Resume Next

        'This return eliminates this function becasue it has errors and should not be used
        Return

    End Sub

    ''' <summary>
    ''' Sets the type name, the one-pipe limit and the data version JctTypeVerNum that
    ''' BuildJctTypeScenarioData falls back on; the transient tables are not created here.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        JctTypeName = JunctionTypeText(jctnumFLOWKNOWN)
        mvarMaxNumPipes = 1

        mvarNumMDParameters = 0

        JctTypeVerNum = 8
    End Sub
    ''' <summary>
    ''' The constructor runs the initializer only; InitializeJctType must still be called to create
    ''' the tables and set defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub


    ''' <summary>
    ''' Builds the default multi-display list: NumBefore common codes, then this type's four
    ''' defaults (special condition, flow type, flow, loss factor), then NumAfter common codes, with
    ''' CommonArray read from 1 to NumBefore plus NumAfter. Worked: NumBefore 2 and NumAfter 1 give
    ''' seven entries, c1, c2, 101, 102, 103, 105, c3.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)

        Dim JFDefaultNum, j As Integer

        If EXE_Mode Then On Error Resume Next

        JFDefaultNum = 4

        mvarNumMDParameters = NumBefore + JFDefaultNum + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)

        For j = 1 To NumBefore
            mvarMDParameters(j) = CommonArray(j)
        Next j
        mvarMDParameters(NumBefore + 1) = JCTOBJBUTSPCLCONDN
        mvarMDParameters(NumBefore + 2) = JCTOBJBUTPOS
        mvarMDParameters(NumBefore + 3) = JCTOBJBUTFLOW
        mvarMDParameters(NumBefore + 4) = JCTOBJBUTLOSSFCTR
        For j = 1 To NumAfter
            mvarMDParameters(NumBefore + JFDefaultNum + j) = CommonArray(NumBefore + j)
        Next j

    End Sub


    ''' <summary>
    ''' Empties the list; the array keeps slots 0 and 1 but the count is 0, so no entry is read.
    ''' </summary>
    Public Sub ClearAllJctTypeMDParams()

        If EXE_Mode Then On Error Resume Next

        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)


    End Sub


    ''' <summary>
    ''' Maps OldI4Param to a code of the current list; codes not listed pass through unchanged.
    ''' Worked: 104 becomes 105 and 105 becomes 106, while 101 to 103 keep their values.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer

        Select Case OldI4Param

            Case JCTOBJBUTTEMP
                ConvertI4MDParam = JCTOBJBUTLOSSFCTR

            Case JCTOBJBUTLOSSFCTR
                ConvertI4MDParam = JCTOBJBUTFLUID

            Case JCTOBJBUTFLUID
                ConvertI4MDParam = JCTOBJBUTFIRSTTR

            Case JCTOBJBUTOPTLVLPIPE
                ConvertI4MDParam = JCTOBJBUTSECONDTR

            Case JCTOBJBUTOPTDB
                ConvertI4MDParam = JCTOBJBUTPCTVALUES

            Case JCTOBJBUTFIRSTTR
                ConvertI4MDParam = JCTOBJBUTTRNSLNTSPLCOND

            Case JCTOBJBUTSECONDTR
                ConvertI4MDParam = JCTOBJBUTREPEAT

            Case JCTOBJBUTPCTVALUES
                ConvertI4MDParam = JCTOBJBUTTRNSLNTSTRT

            Case JCTOBJBUTTRNSLNTSPLCOND
                ConvertI4MDParam = JCTOBJBUTPERIODIC

            Case JCTOBJBUTREPEAT
                ConvertI4MDParam = JCTOBJBUTSINE

            Case JCTOBJBUTTRNSLNTSTRT
                ConvertI4MDParam = JCTOBJBUTFREQUENCY

            Case JCTOBJBUTFIRSTEVENT
                ConvertI4MDParam = JCTOBJBUTAMPLITUDE

            Case JCTOBJBUTSECONDEVENT
                ConvertI4MDParam = JCTOBJBUTFIRSTEVENT

            Case JCTOBJBUTPERIODIC
                ConvertI4MDParam = JCTOBJBUTSECONDEVENT

            Case JCTOBJBUTSINE
                ConvertI4MDParam = JCTOBJBUTREFERENCEPRESSURE

            Case Else
                ConvertI4MDParam = OldI4Param

        End Select


    End Function
    ''' <summary>
    ''' Each member equals the row code of the same name above, which is what lets
    ''' CopyJctTypeDataFromGrid compare RowData against these members.
    ''' </summary>
    Private Enum jctflowknownlistItems
        jctflowknownlistSpecialCondition = JCTOBJBUTSPCLCONDN
        jctflowknownlistPosition = JCTOBJBUTPOS
        jctflowknownlistFlow = JCTOBJBUTFLOW
        jctflowknownlistTemperature = JCTOBJBUTTEMP
        jctflowknownlistLossValue = JCTOBJBUTLOSSFCTR
        jctflowknownlistFluid = JCTOBJBUTFLUID
        jctflowknownlistOptFlag = JCTOBJBUTOPTLVLPIPE
        jctflowknownlistCostDBDesc = JCTOBJBUTOPTDB
        jctflowknownlistFirstTransientData = JCTOBJBUTFIRSTTR
        jctflowknownlistSecondTransientData = JCTOBJBUTSECONDTR
        jctflowknownlistPctValues = JCTOBJBUTPCTVALUES
        jctflowknownlistTransientSpecialCondition = JCTOBJBUTTRNSLNTSPLCOND
        jctflowknownlistRepeatTransient = JCTOBJBUTREPEAT
        jctflowknownlistAbsoluteTime = JCTOBJBUTTRNSLNTSTRT
        jctflowknownlistFirstEvent = JCTOBJBUTFIRSTEVENT
        jctflowknownlistSecondEvent = JCTOBJBUTSECONDEVENT
        jctflowknownlistPeriodic = JCTOBJBUTPERIODIC
        jctflowknownlidtChoppedSine = JCTOBJBUTSINE
        jctflowknownlistFrequency = JCTOBJBUTFREQUENCY
        jctflowknownlistAmplitude = JCTOBJBUTAMPLITUDE
        jctflowknownlistReferencePressure = JCTOBJBUTREFERENCEPRESSURE
    End Enum
    Private Sub Class_Terminate_Renamed()
        ' Drops the multi-display snapshot when the object is finalized.
        mvarMDStore = Nothing
    End Sub
    ''' <summary>
    ''' Runs the terminate routine and then the base finalizer.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
