Partial Module ComponentData

    Partial Structure SectioningProperties

        ''' <summary>
        ''' Every field is copied. Because this is a structure, the assignments change the instance
        ''' this is called on, not the argument.
        ''' </summary>
        Friend Sub CopyMeFrom(ByVal OtherSectioningProperties As SectioningProperties)
            'copy back members
            Me.MinSections = OtherSectioningProperties.MinSections
            Me.MaxSections = OtherSectioningProperties.MaxSections
            Me.MaxPercentageErrorOption = OtherSectioningProperties.MaxPercentageErrorOption
            Me.MaxPercentageError = OtherSectioningProperties.MaxPercentageError
            Me.PercentBandwidth = OtherSectioningProperties.PercentBandwidth
            Me.PercentageIncrement = OtherSectioningProperties.PercentageIncrement
            Me.ControllingPipeIdealNumSections = OtherSectioningProperties.ControllingPipeIdealNumSections
            Me.Sort = OtherSectioningProperties.Sort
            Me.TimeStep = OtherSectioningProperties.TimeStep
            Me.Search = OtherSectioningProperties.Search
            Me.SolutionGridType = OtherSectioningProperties.SolutionGridType
            Me.ShowDetailedSearchOpt = OtherSectioningProperties.ShowDetailedSearchOpt
            Me.ShowIncludePipe = OtherSectioningProperties.ShowIncludePipe
            Me.MaxTempEst = OtherSectioningProperties.MaxTempEst
            Me.MaxtempEst_Units = OtherSectioningProperties.MaxtempEst_Units

        End Sub

        Friend Function GetSectioningParamDictionary() As Dictionary(Of Integer, String)
            Dim ParameterLookUp As New Dictionary(Of Integer, String)
            If EXE_Mode Then
                ' In EXE mode, a failing Add is skipped instead of raising an error. One such
                ' failure is a duplicate key.
                On Error Resume Next
            End If

            With ParameterLookUp
            End With

            Return ParameterLookUp
        End Function


    End Structure

    ''' <summary>
    ''' This holds the transient run settings and turns them into display text, one block per
    ''' parameter ID.
    ''' </summary>
    Public Structure TransientControlStyle

        Dim StartTime As Single
        Dim StopTime As Single
        Dim TimeUnits As String
        Dim StartTimeSeconds As Single
        Dim StopTimeSeconds As Single
        Dim Frequency As Integer
        Dim TotalTimeSteps As Integer
        Dim TimeStep As Single
        Dim TimeStepUnits As String
        Dim TimeStepSeconds As Single
        Dim TimeFormat As String
        Dim DifferenceMethod As Integer
        Dim RelativeTolerance As Single
        Dim AbsoluteTolerance As Single
        Dim AbsoluteToleranceUnits As String
        Dim MaxIterations As Integer
        Dim Relaxation As Single
        Dim AbsoluteToleranceFt As Single
        Dim CavitationModel As Integer
        Dim UseThreads As Integer
        Dim NumPipeCalcThreads As Integer
        Dim NumPipeTransientThreads As Integer
        Dim StopOnArtificialTransient As Integer
        Dim ArtificialTransientCriteria As Single
        Dim ArtificialTransientMinFlowCriteria As Single
        Dim ArtificialTransientMinFlowCriteriaUnits As String
        Dim PSI As Single
        Dim VoidFraction As Single
        Dim VoidFractionReferencePressure As Single
        Dim VoidFractionReferencePressureUnits As String
        Dim VoidReferencePressurePSIA As Single




        Friend Function GetTransientControlParamDictionary() As Dictionary(Of Integer, String)
            Dim ParameterLookUp As New Dictionary(Of Integer, String)
            If EXE_Mode Then
                ' In EXE mode, a failing Add, such as one with a duplicate key, is skipped instead
                ' of raising an error.
                On Error Resume Next
            End If

            With ParameterLookUp
                ' The keys are the enum values stored as Integer, so they match the IDs passed to
                ' GetTransientControlParameterValue.
                .Add(TransientControlParameterID.TransCtrlAnalysisType, "Time Simulation")
                .Add(TransientControlParameterID.TransCtrlIDTimeDuration, "Simulation Duration")
            End With

            Return ParameterLookUp
        End Function


    End Structure

    ''' <summary>
    ''' This holds the pump pulsation analysis settings, plus a table of frequency results.
    ''' </summary>
    Public Structure PFAParamsStruct
        Dim PFAPulseLocationTag As Integer 'Type of Location ID for the pulse source, including MADCP location ID or Wavespeed Scenario Pipe ID
        Dim PFAPulseLocationJctIndex As Integer 'Index to applied junction associated with the pulse source
        Dim PFAPulseStartTime As Single
        Dim PFAPulseStartTimeUnits As String
        Dim PFAPulseMagnitudeType As Integer 'Enum pfaPumpUnitType 
        Dim PFAUserPulseMagnitudeValue As Single 'Will only be used when PFAPulseMagnitudeType = pfaPumpUnitType.pfaUserDefined
        Dim PFAPulseMagnitudeUnits As String 'Will only be used when PFAPulseMagnitudeType = pfaPumpUnitType.pfaUserDefined
        Dim PFAPulseMagnitudeValue As Single 'Pump Fourier's magnitude value, regardless of whether it was PFA-computed or provided by the user
        Dim PFAPulseSource As PFAPulseSourceEnum

        Dim PFAPumpNumHeads As Integer
        Dim PFAPumpSpeed As Single
        Dim PFAPumpSpeedBuffer As Single
        Dim PFAUseFiltering As Boolean
        Dim PFAFilterType As Integer 'When filtering, the type of filter either IIR or FIR filter. 
        Dim PFAFilterOrder As Integer 'When filtering, the order of filter (the higher the roll-off at cutoff 
        Dim PFAFilterRipple As Single 'When filtering, the ripple tolerated by the filter. Only used when IIR digital filter selected. 
        Dim PFACutoffFequencyType As pfacutofftypeEnum 'When filtering, the cutoff frequency, either user specified or auto calculated
        Dim PFACutoffFrequency As Single 'When filtering, However, if auto calculated, may need to be adjusted due to zeroing options (buffer speed, harmonic runup)
        Dim PFAPumpMinRPM As Single 'Minimum RPM of pump for speeds less than this (when discreet speed pumps are tunning at low RPM, due to a design limit to stay safe and for low power pumps, there is a minimum RPM and pumping at that RPM is considered steady).
        Dim PFAPumpMinRPMUnits As String
        Dim PFAPumpBore As Single
        Dim PFAPumpBoreUnits As String
        Dim PFAPumpStroke As Single
        Dim PFAPumpStrokeUnits As String
        Dim PFAPumpRodLength As Single
        Dim PFAPumpRodLengthUnits As String
        Dim PFAPumpClearance As Single
        Dim PFAPumpClearanceUnits As String
        Dim PFAPumpSuctionPress As Single
        Dim PFAPumpSuctionPressUnits As String
        Dim PFAPumpDischargePress As Single
        Dim PFAPumpDischargePressUnits As String

        Dim PFAPhaseLag As Single 'Computed optimal phase lag of the pump pulsation as sources are paired with pumpa
        Dim PFAScenarioRPM As Single
        Dim PFAScenarioFreq As Single
        Dim MinNumFequencySamples As Integer 'This is a user entered value (updated in grid now) minimum number of frequency samples for the frequency analysis.
        Dim MaxSimulationTime As Integer 'Maximum simulation time - the longest duration of pump pulsation the processor should examine, no matter what the cutoff frequency is set (at) or auto calc'd to, nor the max requested frequency.
        Dim MaxSimulationTimeUnits As String
        Dim DataTableForPFA As DataTable
        Dim PFAUserRPM As Single
        Dim PFAGraphFrequencyResolution As String
        Dim PFASteadyStatePulsationTolerance As Single
        Dim PFAStepsToEliminateWHTransients As Integer

        Friend Enum PulsationParamID
            PulseProperties = 1
            FrequencyAnalysis = 2
        End Enum

        Friend Sub Initialize()
        End Sub

        ''' <summary>
        ''' The table is built once with eight typed columns. Later calls keep the columns and
        ''' remove only the rows. Every copy of the structure that shares this table reference sees
        ''' the rows disappear.
        ''' </summary>
        Friend Sub InitializeDataTable()

            If DataTableForPFA Is Nothing Then
                Dim FrequencyColumn As New DataColumn("Frequency", GetType(Double))
                Dim PumpSpeedColumn As New DataColumn("Pump Speed", GetType(Double))
                Dim UserSelectedColumn As New DataColumn("User Selected", GetType(Boolean))

                Dim RowColumn As New DataColumn("Row", GetType(Integer))
                Dim ColumnColumn As New DataColumn("Column", GetType(Integer))
                Dim PipeColumn As New DataColumn("Pipe", GetType(Integer))
                Dim SectionColumn As New DataColumn("Section", GetType(Integer))
                Dim PointIndexColumn As New DataColumn("Point Index", GetType(Integer))



                DataTableForPFA = New DataTable
                DataTableForPFA.Columns.Add(FrequencyColumn)
                DataTableForPFA.Columns.Add(PumpSpeedColumn)
                DataTableForPFA.Columns.Add(UserSelectedColumn)
                DataTableForPFA.Columns.Add(RowColumn)
                DataTableForPFA.Columns.Add(ColumnColumn)
                DataTableForPFA.Columns.Add(PipeColumn)
                DataTableForPFA.Columns.Add(SectionColumn)
                DataTableForPFA.Columns.Add(PointIndexColumn)

            Else
                DataTableForPFA.Clear()
            End If

        End Sub

        ''' <summary>
        ''' InitializeDataTable runs first so this instance always holds a table with the eight
        ''' columns and no rows. If the source has no table, this one ends up empty rather than
        ''' keeping its old rows.
        ''' </summary>
        Friend Sub CopyMeFrom(ByRef OtherPFAParamStruct As PFAParamsStruct)
            If Me.DataTableForPFA IsNot Nothing AndAlso Me.DataTableForPFA Is OtherPFAParamStruct.DataTableForPFA Then
                ' The table is shared with the source, so this instance gets its own new table.
                Me.DataTableForPFA = Nothing
            End If
            InitializeDataTable()

            'copy back members
            Me.PFAPulseLocationTag = OtherPFAParamStruct.PFAPulseLocationTag
            Me.PFAPulseLocationJctIndex = OtherPFAParamStruct.PFAPulseLocationJctIndex
            Me.PFAPulseStartTime = OtherPFAParamStruct.PFAPulseStartTime
            Me.PFAPulseStartTimeUnits = OtherPFAParamStruct.PFAPulseStartTimeUnits
            Me.PFAPulseMagnitudeType = OtherPFAParamStruct.PFAPulseMagnitudeType
            Me.PFAUserPulseMagnitudeValue = OtherPFAParamStruct.PFAUserPulseMagnitudeValue
            Me.PFAPulseMagnitudeUnits = OtherPFAParamStruct.PFAPulseMagnitudeUnits
            Me.PFAPulseMagnitudeValue = OtherPFAParamStruct.PFAPulseMagnitudeValue
            Me.PFAPulseSource = OtherPFAParamStruct.PFAPulseSource
            Me.PFAPumpNumHeads = OtherPFAParamStruct.PFAPumpNumHeads
            Me.PFAPumpSpeed = OtherPFAParamStruct.PFAPumpSpeed
            Me.PFAPumpSpeedBuffer = OtherPFAParamStruct.PFAPumpSpeedBuffer
            Me.PFAUseFiltering = OtherPFAParamStruct.PFAUseFiltering
            Me.PFAFilterType = OtherPFAParamStruct.PFAFilterType
            Me.PFAFilterOrder = OtherPFAParamStruct.PFAFilterOrder
            Me.PFAFilterRipple = OtherPFAParamStruct.PFAFilterRipple
            Me.PFACutoffFequencyType = OtherPFAParamStruct.PFACutoffFequencyType
            Me.PFACutoffFrequency = OtherPFAParamStruct.PFACutoffFrequency
            Me.PFAPumpMinRPM = OtherPFAParamStruct.PFAPumpMinRPM
            Me.PFAPumpMinRPMUnits = OtherPFAParamStruct.PFAPumpMinRPMUnits
            Me.PFAPumpBore = OtherPFAParamStruct.PFAPumpBore
            Me.PFAPumpBoreUnits = OtherPFAParamStruct.PFAPumpBoreUnits
            Me.PFAPumpStroke = OtherPFAParamStruct.PFAPumpStroke
            Me.PFAPumpStrokeUnits = OtherPFAParamStruct.PFAPumpStrokeUnits
            Me.PFAPumpRodLength = OtherPFAParamStruct.PFAPumpRodLength
            Me.PFAPumpRodLengthUnits = OtherPFAParamStruct.PFAPumpRodLengthUnits
            Me.PFAPumpClearance = OtherPFAParamStruct.PFAPumpClearance
            Me.PFAPumpClearanceUnits = OtherPFAParamStruct.PFAPumpClearanceUnits
            Me.PFAPumpSuctionPress = OtherPFAParamStruct.PFAPumpSuctionPress
            Me.PFAPumpSuctionPressUnits = OtherPFAParamStruct.PFAPumpSuctionPressUnits
            Me.PFAPumpDischargePress = OtherPFAParamStruct.PFAPumpDischargePress
            Me.PFAPumpDischargePressUnits = OtherPFAParamStruct.PFAPumpDischargePressUnits
            Me.PFAPhaseLag = OtherPFAParamStruct.PFAPhaseLag
            Me.PFASteadyStatePulsationTolerance = OtherPFAParamStruct.PFASteadyStatePulsationTolerance
            Me.PFAStepsToEliminateWHTransients = OtherPFAParamStruct.PFAStepsToEliminateWHTransients
            Me.PFAScenarioRPM = OtherPFAParamStruct.PFAScenarioRPM
            Me.PFAScenarioFreq = OtherPFAParamStruct.PFAScenarioFreq
            Me.MinNumFequencySamples = OtherPFAParamStruct.MinNumFequencySamples
            Me.MaxSimulationTime = OtherPFAParamStruct.MaxSimulationTime
            Me.MaxSimulationTimeUnits = OtherPFAParamStruct.MaxSimulationTimeUnits

            ' After InitializeDataTable, only the source's table can be Nothing here.
            If Me.DataTableForPFA IsNot Nothing AndAlso OtherPFAParamStruct.DataTableForPFA IsNot Nothing Then
                ' Copy gives this structure its own table with the source's columns and rows.
                ' Assigning the structure directly would share one DataTable reference between
                ' both copies. AcceptChanges then marks every copied row unchanged, so the copy
                ' does not report the rows as added or modified.
                Me.DataTableForPFA = OtherPFAParamStruct.DataTableForPFA.Copy
                Me.DataTableForPFA.AcceptChanges()
            End If

            Me.PFAUserRPM = OtherPFAParamStruct.PFAUserRPM
            Me.PFAGraphFrequencyResolution = OtherPFAParamStruct.PFAGraphFrequencyResolution
        End Sub

        Friend Function GetPulsationParamDictionary() As Dictionary(Of Integer, String)
            Dim ParameterLookUp As New Dictionary(Of Integer, String)

            If EXE_Mode Then
                ' In EXE mode, a failing Add, such as one with a duplicate key, is skipped instead
                ' of raising an error.
                On Error Resume Next
            End If

            With ParameterLookUp
                .Add(PulsationParamID.PulseProperties, "Pulse Properties")
                .Add(PulsationParamID.FrequencyAnalysis, "Frequency Analysis")
            End With

            Return ParameterLookUp
        End Function


        ''' <summary>
        ''' Inside this function the name PulsationParamID refers to the parameter. The Case labels
        ''' still resolve to the enum constants through it.
        ''' </summary>
        Friend Function GetPulsationParameterValue(ByVal PulsationParamID As PulsationParamID) As Object
            Dim Retval As Object

            Select Case PulsationParamID
                Case PulsationParamID.PulseProperties
                    ' The display shows the location tag, not the junction index. A tag of zero or
                    ' less reads "Undefined".
                    Dim OutString As String = "Applied Junction Number: " & CStr(If(PFAPulseLocationTag > 0, PFAPulseLocationTag, "Undefined"))
                    ' 0 is the automatic magnitude type, as the comment on PFAPulseMagnitudeType
                    ' describes.
                    If Me.PFAPulseMagnitudeType = 0 Then 'pfaAutomatic
                        OutString = OutString & vbCrLf & "Magnitude = " & "Automatic"
                    Else
                        OutString = OutString & vbCrLf & "Magnitude = " & CStr(If(Me.PFAUserPulseMagnitudeValue > 0, Me.PFAUserPulseMagnitudeValue & " " & Me.PFAPulseMagnitudeUnits, "Undefined"))
                    End If
                    Retval = OutString

                Case PulsationParamID.FrequencyAnalysis
                    ' A cutoff of zero or less shows as "Undefined", and so does a sample count of
                    ' zero or less.
                    Dim OutString As String = "Cutoff Frequency = " & CStr(If(Me.PFACutoffFrequency > 0, Me.PFACutoffFrequency, "Undefined"))
                    OutString = OutString & vbCrLf & "Minimum Number of Frequency Samples = " & CStr(If(Me.MinNumFequencySamples > 0, Me.MinNumFequencySamples, "Undefined"))
                    Retval = OutString

            End Select

            Return Retval
        End Function
    End Structure

    ''' <summary>
    ''' This holds the model-wide defaults, preferred units and the last-used entries for data
    ''' entry.
    ''' </summary>
    Public Structure ParameterSpecs
        Dim UseLastPipeAsDefault As Integer
        Dim DefaultMaterial As String
        Dim LossType As Integer
        Dim ElevationSpecified As Integer
        Dim DefaultElevation As Single
        Dim DefaultElevationUnits As String
        Dim PressureType As Integer
        Dim FlowType As Integer
        Dim PowerEffType As Integer
        Dim UnitSystem As Integer

        'list of preferred units for this model
        Dim PreferredUnits() As String
        Dim SIDefault As Boolean

        Dim DesignFactorPipe As Single
        Dim DesignFactorPipeLosses As Single
        Dim DesignFactorJct As Single
        Dim DesignFactorPump As Single
        Dim DesignFactorHeatTransfer As Single
        Dim Highlight As Integer
        Dim MaxDataPointsInTablesThisModel As Integer

        'defaults are stored here
        Dim TankDefaultUseElevation As Integer 'used to determine whether to show elevation data on data entry forms
        Dim ControlValveDefaultAlwaysControl As Boolean
        'storage for last item accessed
        Dim LastMaterial As String
        Dim LastSize As String
        Dim LastType As String
        Dim LastElevation As Single
        Dim LastElevationUnits As String
        ''' <summary>
        ''' Call this before using PreferredUnits or UnitIndustries. Both start as Nothing in a new
        ''' structure.
        ''' </summary>
        Friend Sub Initialize()
            ' This gives 45 entries, indexed 0 to 44, all Nothing. Any earlier contents are
            ' discarded.
            ReDim PreferredUnits(44)
        End Sub
    End Structure


End Module
