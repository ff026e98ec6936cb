' Holds two analysis-setup data sections built on DataSection. One covers pipe sectioning and
' output stations; the other covers transient-run control settings. Each class follows the same
' pattern: copy from another instance, test equivalence, list differences as text, push data out,
' and rate each subsection as a Status. The transient class keeps its settings in the fm field,
' which is filled from ComponentData.TransientControl on construction or by SyncInternalData and
' written back by TransferDataToExternalObjects. For ALL_SECTIONS_IN_GROUP, Status calls itself
' once per subsection and makes the group Undefined if any valid subsection is not Defined or one
' of the optional states.
Option Strict Off
Option Explicit On

Imports System.Text

Namespace AnalysisSetup

    ''' <summary>
    ''' Represents the pipe sectioning, output station and output junction subsections of the
    ''' analysis setup. It has no fields of its own, so its Status reads the global analysis type
    ''' and the global pipe objects instead.
    ''' </summary>
    Friend Class PipeSectioningData
        Inherits DataSection

        Friend Sub SyncInternalData()

        End Sub
        Friend Sub ForceResection()


        End Sub
        Friend Sub ResizeOutputStations()

        End Sub
        ''' <summary>
        ''' Accepts any DataSection but acts only on a PipeSectioningData. TryCast yields Nothing
        ''' for Nothing input or any other DataSection type, and such input is then ignored without
        ''' raising an error.
        ''' </summary>
        Friend Overrides Sub CopyMeFrom(ByVal SectioningDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)
            Dim PipeSectioningDataIn As PipeSectioningData = TryCast(SectioningDataIn, PipeSectioningData)
            If Not PipeSectioningDataIn Is Nothing Then

            End If

        End Sub

        ''' <summary>
        ''' Returns False only when the input is Nothing or not a PipeSectioningData. Any
        ''' PipeSectioningData compares as equivalent, whatever SubSection is passed, because no
        ''' field is tested inside the With block.
        ''' </summary>
        Friend Overrides Function IsEquivalentTo(ByVal SectioningDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Boolean
            Dim PipeSectioningDataIn As PipeSectioningData = TryCast(SectioningDataIn, PipeSectioningData)
            If Not PipeSectioningDataIn Is Nothing Then
                With PipeSectioningDataIn

                End With
            Else
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Nothing is appended to Answer for any input, so the result is an empty StringBuilder and
        ''' the line-break step below is skipped.
        ''' </summary>
        Friend Overrides Function GetMyDifferencesListRelativeTo(ByVal SectioningDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As System.Text.StringBuilder
            Dim Answer As New StringBuilder

            Dim PipeSectioningDataIn As PipeSectioningData = TryCast(SectioningDataIn, PipeSectioningData)

            If Not PipeSectioningDataIn Is Nothing Then
                With PipeSectioningDataIn
                End With
            End If

            ' Prefixes a CR/LF pair to a non-empty list that does not contain the text "Advanced
            ' Options". And evaluates both operands, so ToString is called even when the builder
            ' is empty.
            If Answer.Length > 0 And (Not Answer.ToString.Contains("Advanced Options")) Then
                Answer.Insert(0, vbCrLf)

            End If

            Return Answer
        End Function


        ''' <summary>
        ''' Has no statements, so calling it for any SubSection leaves every external object
        ''' unchanged.
        ''' </summary>
        Friend Overrides Sub TransferDataToExternalObjects(Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)



        End Sub
        ''' <summary>
        ''' Rates one subsection, or the whole group, as a Status value. The ALL_SECTIONS_IN_GROUP
        ''' case calls this same function again for each subsection in its range.
        ''' </summary>
        Friend Overrides Function Status(Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Status
            Select Case SubSection
                Case Section.PipeSectioning
                    ' Pipe sectioning is checked only outside steady analyses. A steady run
                    ' reports OptionalDefault without inspecting any pipe.
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                        Status = Status.OptionalDefault
                    Else
                        Dim All_OK As Boolean = True
                        ' Scans pipes 1 through MaxPipeIndex and returns Undefined at the first
                        ' pipe with zero sections. For example, three pipes holding 4, 0 and 2
                        ' sections stop the scan at pipe 2. If MaxPipeIndex is below 1, the loop
                        ' never runs and the result is Defined.
                        For PID As Integer = 1 To MaxPipeIndex
                            If PipeObj(PID).NSections = 0 Then
                                Return Status.Undefined
                            End If
                        Next
                        Status = Status.Defined
                    End If

                Case Section.OutputStations
                    Status = Status.OptionalDefault
                Case Section.OutputJunctions
                    Status = Status.OptionalDefault

                Case Section.ALL_SECTIONS_IN_GROUP

                    Dim Combined As Status = Status.Defined
                    ' Walks every Section value from PipeSectioning up to the value 16 and skips
                    ' those that IsAnalysisSetupSectionValidForApp rejects. Each remaining section
                    ' re-enters Status, and any result outside the three accepted states makes the
                    ' combined result Undefined.
                    For ThisSection As Section = Section.PipeSectioning To CType(16, Section)
                        If IsAnalysisSetupSectionValidForApp(ThisSection) Then
                            ' And does not short-circuit, so Me.Status(ThisSection) is computed up
                            ' to three times for each valid section. The subsection cases above
                            ' only read state, so the repeated calls return the same value.
                            If Me.Status(ThisSection) <> Status.Defined And
                                Me.Status(ThisSection) <> Status.OptionalDefault And
                                Me.Status(ThisSection) <> Status.OptionalUserDefined Then
                                ' The loop does not exit here, so every later section is still
                                ' evaluated after the first failure. The result stays Undefined
                                ' once set.
                                Combined = Status.Undefined

                            End If
                        End If

                    Next

                    Return Combined
                Case Else
                    'A section has been added to the enumeration of sections that this function has no code for.
                    Debug.Assert(False)
            End Select

        End Function

        Private Function SectioningStatus_xStream() As Status
            Return Status.Defined
        End Function

    End Class

    ''' <summary>
    ''' Represents the transient-run settings. fm is the working copy that every comparison, text
    ''' helper and status check reads. ComponentData.TransientControl is the external copy that fm
    ''' is synchronised with.
    ''' </summary>
    Friend Class TransientData
        Inherits DataSection

        ''' <summary>
        ''' Working set of transient control values. It is filled from
        ''' ComponentData.TransientControl in New and SyncInternalData, copied between instances by
        ''' CopyMeFrom, and written out by TransferDataToExternalObjects.
        ''' </summary>
        Friend fm As ComponentData.TransientControlStyle

        ' Values of TransientControlStyle.DifferenceMethod (0 forward, otherwise central).
        Private Enum differenceMethodEnum
            forwardDifference = 0
        End Enum
        Sub New()
            ' Seeds the working copy from the current global transient control, so a new section
            ' starts out matching the external state.
            fm.CopyMeFrom(ComponentData.TransientControl)

        End Sub
        Friend Overrides Sub CopyMeFrom(TransientDataIn As DataSection, Optional SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)
            Dim TTin As TransientData = TryCast(TransientDataIn, TransientData)
            If TTin IsNot Nothing Then
                With TTin
                    ' Copies the whole fm set. SubSection is not consulted, so all subsections are
                    ' copied together even when only one is named.
                    fm.CopyMeFrom(TTin.fm)
                End With

            End If

        End Sub

        ''' <summary>
        ''' Compares the working settings field by field, grouped by SubSection. The first differing
        ''' field returns False, and a Nothing or non-TransientData input returns False.
        ''' ALL_SECTIONS_IN_GROUP runs every group in turn.
        ''' </summary>
        Friend Overrides Function IsEquivalentTo(TransientDataIn As DataSection, Optional SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Boolean
            Dim TTin As TransientData = TryCast(TransientDataIn, TransientData)

            If TTin IsNot Nothing Then
                With TTin

                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.SimulationDuration Then
                        ' A time counts as different when either the number or its units differ.
                        ' For example, a start of 10 in one unit against 10 in another unit is
                        ' unequal even though the numbers match.
                        If (.fm.StartTime <> fm.StartTime) Or (.fm.TimeUnits <> fm.TimeUnits) Then
                            Return False
                        End If
                        ' Start and stop share TimeUnits, and a units mismatch has already
                        ' returned above, so in practice this test adds only the StopTime
                        ' comparison.
                        If (.fm.StopTime <> fm.StopTime) Or (.fm.TimeUnits <> fm.TimeUnits) Then
                            Return False
                        End If
                        If (.fm.TimeStep <> fm.TimeStep) Or (.fm.TimeStepUnits <> fm.TimeStepUnits) Then
                            Return False
                        End If
                        If .fm.Frequency <> fm.Frequency Then
                            Return False
                        End If
                        If .fm.DifferenceMethod <> fm.DifferenceMethod Then
                            Return False
                        End If

                        'Advanced Options
                        If .fm.RelativeTolerance <> fm.RelativeTolerance Then
                            Return False
                        End If
                        ' Absolute tolerance compares the value and its units together, in the
                        ' same way as the time fields.
                        If (.fm.AbsoluteTolerance <> fm.AbsoluteTolerance) Or (.fm.AbsoluteToleranceUnits <> fm.AbsoluteToleranceUnits) Then
                            Return False
                        End If
                        If .fm.Relaxation <> fm.Relaxation Then
                            Return False
                        End If
                        If .fm.MaxIterations <> fm.MaxIterations Then
                            Return False
                        End If
                    End If

                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.Cavitation Then
                        'Cavitation Properties
                        If .fm.CavitationModel <> fm.CavitationModel Then
                            Return False
                        End If
                        If .fm.PSI <> fm.PSI Then
                            Return False
                        End If
                        If .fm.VoidFraction <> fm.VoidFraction Then
                            Return False
                        End If
                        ' Compares the formatted reference pressure rather than the raw fields.
                        ' When neither side uses ContinuousGas, both strings are "N/A", so stored
                        ' pressure and unit differences are ignored. When both use ContinuousGas,
                        ' the value and the units must both match.
                        If .VoidReferenceString <> VoidReferenceString() Then
                            Return False
                        End If

                    End If

                    'Transient Friction
                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.TransientFriction Then
                        ' Compares the raw friction model value. GetMyDifferencesListRelativeTo
                        ' compares the text from FrictionModelString instead.
                        If .fm.TransientFrictionModel <> fm.TransientFrictionModel Then
                            Return False
                        End If
                    End If

                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.TransientCheckpoint Then
                        'Transient Checkpoint
                        If .fm.CheckpointCreateAtPeriodicStepOpt <> fm.CheckpointCreateAtPeriodicStepOpt Then
                            Return False
                        End If
                        If .fm.CheckpointCreateAtStepOpt <> fm.CheckpointCreateAtStepOpt Then
                            Return False
                        End If
                        If .fm.CheckpointCreateAtTimeOpt <> fm.CheckpointCreateAtTimeOpt Then
                            Return False
                        End If
                        If .fm.CheckpointCreateForFinalStepsOpt <> fm.CheckpointCreateForFinalStepsOpt Then
                            Return False
                        End If
                        If .fm.CheckpointOnErrorFileLimit <> fm.CheckpointOnErrorFileLimit Then
                            Return False
                        End If
                        If .fm.CheckpointSpecifiedFinalStepCount <> fm.CheckpointSpecifiedFinalStepCount Then
                            Return False
                        End If
                        If .fm.CheckpointSpecifiedStep <> fm.CheckpointSpecifiedStep Then
                            Return False
                        End If
                        If .fm.CheckpointSpecifiedStepInterval <> fm.CheckpointSpecifiedStepInterval Then
                            Return False
                        End If
                        If .fm.CheckpointSpecifiedTime <> fm.CheckpointSpecifiedTime Then
                            Return False
                        End If
                        If .fm.CheckpointSpecifiedTimeUnits <> fm.CheckpointSpecifiedTimeUnits Then
                            Return False
                        End If
                        If .fm.CheckpointWriteAtEndOfRun <> fm.CheckpointWriteAtEndOfRun Then
                            Return False
                        End If
                    End If

                    'Transient Solver Initiation
                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.TransientSolverInitiation Then
                    End If

                End With
            Else
                Return False
            End If
            ' Reached when every selected group matched. A SubSection that selects no populated
            ' group, such as TransientSolverInitiation, compares nothing and yields True.
            Return True
        End Function
        ''' <summary>
        ''' Produces one line per differing field through GetDifferenceStringForInput. Each line
        ''' carries a label, then the other instance's value, then this instance's value. It follows
        ''' the same SubSection grouping as IsEquivalentTo.
        ''' </summary>
        Friend Overrides Function GetMyDifferencesListRelativeTo(TransientDataIn As DataSection, Optional SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Text.StringBuilder
            Dim Answer As New System.Text.StringBuilder

            Dim TTin As TransientData = TryCast(TransientDataIn, TransientData)

            If TTin IsNot Nothing Then
                With TTin

                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.SimulationDuration Then
                        ' Number and units are joined with a single space for display on both
                        ' sides. A units change alone is enough to produce this line.
                        If (.fm.StartTime <> fm.StartTime) Or (.fm.TimeUnits <> fm.TimeUnits) Then Answer.AppendLine(GetDifferenceStringForInput("Start Time", .fm.StartTime & " " & .fm.TimeUnits, fm.StartTime & " " & fm.TimeUnits))
                        ' Stop time goes through StopTimeString, so the value -1 is shown as
                        ' Undefined with the units in brackets rather than as a number.
                        If (.fm.StopTime <> fm.StopTime) Or (.fm.TimeUnits <> fm.TimeUnits) Then Answer.AppendLine(GetDifferenceStringForInput("Stop Time", .StopTimeString, StopTimeString))
                        If (.fm.TimeStep <> fm.TimeStep) Or (.fm.TimeStepUnits <> fm.TimeStepUnits) Then Answer.AppendLine(GetDifferenceStringForInput("Time Step", .fm.TimeStep & " " & .fm.TimeStepUnits, fm.TimeStep & " " & fm.TimeStepUnits))
                        If .fm.Frequency <> fm.Frequency Then Answer.AppendLine(GetDifferenceStringForInput("Output Save Frequency", .fm.Frequency, fm.Frequency))
                        If .fm.DifferenceMethod <> fm.DifferenceMethod Then Answer.AppendLine(GetDifferenceStringForInput("Finite Tank Liquid Level Adjustments", .DifferenceMethodString, DifferenceMethodString))

                        'Advanced Options
                        If .fm.RelativeTolerance <> fm.RelativeTolerance Then Answer.AppendLine(GetDifferenceStringForInput("Relative Tolerance", .fm.RelativeTolerance, fm.RelativeTolerance))
                        If (.fm.AbsoluteTolerance <> fm.AbsoluteTolerance) Or (.fm.AbsoluteToleranceUnits <> fm.AbsoluteToleranceUnits) Then Answer.AppendLine(GetDifferenceStringForInput("Absolute Tolerance", .fm.AbsoluteTolerance & " " & .fm.AbsoluteToleranceUnits, fm.AbsoluteTolerance & " " & fm.AbsoluteToleranceUnits))
                        If .fm.Relaxation <> fm.Relaxation Then Answer.AppendLine(GetDifferenceStringForInput("Relaxation", .fm.Relaxation, fm.Relaxation))
                        If .fm.MaxIterations <> fm.MaxIterations Then Answer.AppendLine(GetDifferenceStringForInput("Maximum", .fm.MaxIterations, fm.MaxIterations))
                    End If

                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.Cavitation Then
                        'Cavitation Properties
                        If .fm.CavitationModel <> fm.CavitationModel Then Answer.AppendLine(GetDifferenceStringForInput("Cavitation Model", .CavitationModelString, CavitationModelString))
                        If .fm.PSI <> fm.PSI Then Answer.AppendLine(GetDifferenceStringForInput("PSI", .fm.PSI, fm.PSI))
                        If .fm.VoidFraction <> fm.VoidFraction Then Answer.AppendLine(GetDifferenceStringForInput("Initial Void Fraction", .fm.VoidFraction, fm.VoidFraction))
                        ' Uses the same formatted comparison as IsEquivalentTo, so a reference
                        ' pressure line appears only when at least one side uses ContinuousGas.
                        If .VoidReferenceString() <> VoidReferenceString() Then Answer.AppendLine(GetDifferenceStringForInput("Reference Pressure", .VoidReferenceString(), VoidReferenceString()))

                    End If

                    'Transient Friction
                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.TransientFriction Then
                        ' Compares the display names from FrictionModelString, so the list reports
                        ' the friction setting by name on both sides.
                        If .FrictionModelString <> FrictionModelString() Then Answer.AppendLine(GetDifferenceStringForInput("Pipe Friction During Simulation", .FrictionModelString, FrictionModelString))
                    End If

                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.TransientCheckpoint Then
                        'Transient Checkpoint
                        If .fm.CheckpointCreateAtPeriodicStepOpt <> fm.CheckpointCreateAtPeriodicStepOpt Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create every'", ComponentData.Text(.fm.CheckpointCreateAtPeriodicStepOpt), ComponentData.Text(fm.CheckpointCreateAtPeriodicStepOpt)))
                        If .fm.CheckpointCreateAtStepOpt <> fm.CheckpointCreateAtStepOpt Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create at time step'", ComponentData.Text(.fm.CheckpointCreateAtStepOpt), ComponentData.Text(fm.CheckpointCreateAtStepOpt)))
                        If .fm.CheckpointCreateAtTimeOpt <> fm.CheckpointCreateAtTimeOpt Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create at time'", ComponentData.Text(.fm.CheckpointCreateAtTimeOpt), ComponentData.Text(fm.CheckpointCreateAtTimeOpt)))
                        If .fm.CheckpointCreateForFinalStepsOpt <> fm.CheckpointCreateForFinalStepsOpt Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create for final'", ComponentData.Text(.fm.CheckpointCreateForFinalStepsOpt), ComponentData.Text(fm.CheckpointCreateForFinalStepsOpt)))
                        If .fm.CheckpointOnErrorFileLimit <> fm.CheckpointOnErrorFileLimit Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'File count limit'", .fm.CheckpointOnErrorFileLimit, fm.CheckpointOnErrorFileLimit))
                        If .fm.CheckpointSpecifiedFinalStepCount <> fm.CheckpointSpecifiedFinalStepCount Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create for the final _ time steps' value", .fm.CheckpointSpecifiedFinalStepCount, fm.CheckpointSpecifiedFinalStepCount))
                        If .fm.CheckpointSpecifiedStep <> fm.CheckpointSpecifiedStep Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create at time step' value", .fm.CheckpointSpecifiedStep, fm.CheckpointSpecifiedStep))
                        If .fm.CheckpointSpecifiedStepInterval <> fm.CheckpointSpecifiedStepInterval Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create every' value", .fm.CheckpointSpecifiedStepInterval, fm.CheckpointSpecifiedStepInterval))
                        If .fm.CheckpointSpecifiedTime <> fm.CheckpointSpecifiedTime Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create at time' value", .fm.CheckpointSpecifiedTime, fm.CheckpointSpecifiedTime))
                        If .fm.CheckpointSpecifiedTimeUnits <> fm.CheckpointSpecifiedTimeUnits Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Create at time' units", .fm.CheckpointSpecifiedTimeUnits, fm.CheckpointSpecifiedTimeUnits))
                        If .fm.CheckpointWriteAtEndOfRun <> fm.CheckpointWriteAtEndOfRun Then Answer.AppendLine(GetDifferenceStringForInput("Checkpoint 'Write a checkpoint file at the end of the transient run'", .fm.CheckpointWriteAtEndOfRun, fm.CheckpointWriteAtEndOfRun))
                    End If

                    'Transient Solver Initiation
                    If SubSection = Section.ALL_SECTIONS_IN_GROUP Or SubSection = Section.TransientSolverInitiation Then
                    End If

                End With
            End If

            ' Unlike the pipe sectioning version, this adds the leading CR/LF to any non-empty
            ' list, with no test on its content.
            If Answer.Length > 0 Then Answer.Insert(0, vbCrLf)

            Return Answer
        End Function

        Private Function TimeSimulationText() As String
        End Function

        Private Function DifferenceMethodString() As String
            If fm.DifferenceMethod = differenceMethodEnum.forwardDifference Then
                Return "Forward Difference"
            Else
                Return "Central Difference"
            End If
        End Function
        ''' <summary>
        ''' The value -1 marks a stop time that has not been set. For example, StopTime -1 with
        ''' units U gives "Undefined (U)", while StopTime 5 gives "5 U".
        ''' </summary>
        Private Function StopTimeString() As String
            If fm.StopTime = -1 Then
                Return "Undefined (" & fm.TimeUnits & ")"
            Else
                Return fm.StopTime.ToString & " " & fm.TimeUnits
            End If
        End Function
        ''' <summary>
        ''' Reference pressure applies only to the ContinuousGas model. Every other model returns
        ''' "N/A", so the stored pressure takes no part in comparisons.
        ''' </summary>
        Private Function VoidReferenceString() As String
            If fm.CavitationModel = cavitationModelEnum.ContinuousGas Then
                Return fm.VoidFractionReferencePressure & " " & fm.VoidFractionReferencePressureUnits
            Else
                Return "N/A"
            End If
        End Function
        ''' <summary>
        ''' Maps the three named cavitation models to display names. Any other value leaves the
        ''' function without a Return and so yields Nothing.
        ''' </summary>
        Private Function CavitationModelString() As String
            Select Case fm.CavitationModel
                Case cavitationModelEnum.None
                    Return "None"
                Case cavitationModelEnum.DiscreteBubbles
                    Return "Discrete Vapor Cavity Model"
                Case cavitationModelEnum.ContinuousGas
                    Return "Discrete Gas Cavity Model"
            End Select
        End Function
        ''' <summary>
        ''' Maps the three named friction models to display names. Any other value yields Nothing.
        ''' </summary>
        Private Function FrictionModelString() As String
            Select Case fm.TransientFrictionModel
                Case transientFrictionModelEnum.FixedSteady
                    Return "Constant"
                Case transientFrictionModelEnum.TV_Simple
                    Return "Time Varying (Simple)"
                Case transientFrictionModelEnum.TV_Brunone
                    Return "Time Varying (Advanced - Unsteady Brunone)"
            End Select
        End Function

        Friend Overrides Sub TransferDataToExternalObjects(Optional SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)

            ' Writes the whole working copy back to the global transient control, whatever
            ' SubSection is passed.
            ComponentData.TransientControl.CopyMeFrom(fm)

        End Sub

        ''' <summary>
        ''' Sends each transient subsection to its own status function. The group case re-enters
        ''' Status for each valid section from SimulationDuration up to the Section value 21.
        ''' </summary>
        Friend Overrides Function Status(Optional SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Status
            Dim ControlData As ComponentData.TransientControlStyle
            Call ComponentData.LoadTransientControlDefaults(ControlData)
            Select Case SubSection
                Case Section.SimulationDuration
                    Return DurationStatus()
                Case Section.Cavitation
                    Return CavitationStatus()
                Case Section.TransientFriction
                    Return FrictionStatus()
                Case Section.TransientSolverInitiation
                    Return TransientInitiationStatus()
                Case Section.TransientCheckpoint
                    Return TransientCheckpointStatus()
                Case Section.ALL_SECTIONS_IN_GROUP

                    Dim Combined As Status = Status.Defined
                    For ThisSection As Section = Section.SimulationDuration To CType(21, Section)
                        If IsAnalysisSetupSectionValidForApp(ThisSection) Then
                            ' As in the pipe sectioning group check, a section is acceptable when
                            ' its status is Defined or either optional state. The And operator
                            ' computes Status up to three times per section.
                            If Me.Status(ThisSection) <> Status.Defined And
                                Me.Status(ThisSection) <> Status.OptionalDefault And
                                Me.Status(ThisSection) <> Status.OptionalUserDefined Then
                                Combined = Status.Undefined

                            End If
                        End If

                    Next

                    Return Combined
            End Select

        End Function
        ''' <summary>
        ''' Steady analyses skip these checks and report OptionalDefault. Otherwise the duration is
        ''' Defined only when stop is after start, the step is positive and, with XTSEnabled,
        ''' TotalTimeSteps is at least 1. For example, start 0, stop 10 and step 0.5 passes, while
        ''' start 0 and stop 0 fails.
        ''' </summary>
        Private Function DurationStatus() As Status
            Dim Answer As Boolean = True
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Return Status.OptionalDefault
            With fm
                ' Every check runs, and any failure sets Answer to False. No later check can set
                ' it back to True.
                If .StopTime <= .StartTime Then Answer = False
                If .TimeStep <= 0 Then Answer = False
                If XTSEnabled = True And .TotalTimeSteps < 1 Then Answer = False
            End With

            If Answer = True Then
                Return Status.Defined
            Else
                Return Status.Undefined
            End If

        End Function
        ''' <summary>
        ''' Checks run in order. Model values 0 and 1 return at once, so the PSI, void fraction and
        ''' units tests apply only to any other model value.
        ''' </summary>
        Private Function CavitationStatus() As Status
            With fm
                If .CavitationModel = 0 Then Return Status.OptionalUserDefined 'cavitationModelEnum.None
                If .CavitationModel = 1 Then Return Status.OptionalDefault 'cavitationModelEnum.DiscreteBubbles
                ' PSI and initial void fraction must both be strictly positive. For example, a
                ' void fraction of 0 leaves the section Undefined.
                If .PSI <= 0 Then Return Status.Undefined
                If .VoidFraction <= 0 Then Return Status.Undefined
                ' The reference pressure units must pass UnitsExist before the section can count
                ' as specified.
                If Not UnitsExist(.VoidFractionReferencePressureUnits) Then Return Status.Undefined

                ' A fully specified model here is reported as OptionalUserDefined, not as Defined.
                Return Status.OptionalUserDefined
            End With
        End Function

        Private Function FrictionStatus() As Status
            With fm
                ' Only model value 1 counts as default. Every other value, including ones
                ' FrictionModelString has no name for, is reported as a user choice.
                If .TransientFrictionModel = 1 Then  'Enumerated transientFrictionModelEnum.TV_Simple
                    Return Status.OptionalDefault

                Else
                    Return Status.OptionalUserDefined
                End If
            End With

        End Function
        Private Function TransientInitiationStatus() As Status
            If True Then
                Return Status.OptionalDefault
            Else
                Return Status.OptionalUserDefined
            End If
        End Function
        ''' <summary>
        ''' Loads a fresh set of defaults and compares each checkpoint field against it. A single
        ''' changed field, such as a different file count limit, makes the section
        ''' OptionalUserDefined.
        ''' </summary>
        Private Function TransientCheckpointStatus() As Status
            Dim MyDefaults As ComponentData.TransientControlStyle
            Call ComponentData.LoadTransientControlDefaults(MyDefaults)

            Dim Defaulted As Boolean = True

            'Transient Checkpoint
            If Not (fm.CheckpointCreateAtPeriodicStepOpt = MyDefaults.CheckpointCreateAtPeriodicStepOpt) Then Defaulted = False
            If Not (fm.CheckpointCreateAtStepOpt = MyDefaults.CheckpointCreateAtStepOpt) Then Defaulted = False
            If Not (fm.CheckpointCreateAtTimeOpt = MyDefaults.CheckpointCreateAtTimeOpt) Then Defaulted = False
            If Not (fm.CheckpointCreateForFinalStepsOpt = MyDefaults.CheckpointCreateForFinalStepsOpt) Then Defaulted = False
            If Not (fm.CheckpointOnErrorFileLimit = MyDefaults.CheckpointOnErrorFileLimit) Then Defaulted = False
            If Not (fm.CheckpointSpecifiedFinalStepCount = MyDefaults.CheckpointSpecifiedFinalStepCount) Then Defaulted = False
            If Not (fm.CheckpointSpecifiedStep = MyDefaults.CheckpointSpecifiedStep) Then Defaulted = False
            If Not (fm.CheckpointSpecifiedStepInterval = MyDefaults.CheckpointSpecifiedStepInterval) Then Defaulted = False
            If Not (fm.CheckpointSpecifiedTime = MyDefaults.CheckpointSpecifiedTime) Then Defaulted = False
            If Not (fm.CheckpointSpecifiedTimeUnits = MyDefaults.CheckpointSpecifiedTimeUnits) Then Defaulted = False
            If Not (fm.CheckpointWriteAtEndOfRun = MyDefaults.CheckpointWriteAtEndOfRun) Then Defaulted = False

            If Defaulted = True Then
                Return Status.OptionalDefault
            Else
                Return Status.OptionalUserDefined
            End If
        End Function
        Friend Sub SyncInternalData()
            ' Refreshes the working copy from the global transient control. This overwrites any fm
            ' values not yet written out by TransferDataToExternalObjects.
            fm.CopyMeFrom(ComponentData.TransientControl)
        End Sub

    End Class

End Namespace
