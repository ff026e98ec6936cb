' Builds the chart series for a profile graph, which plots a parameter against cumulative distance
' along a flow path of pipes, for one scenario. The main function first picks which value kinds to
' gather. A negative TimeStep gives max, min and, under the steady-state condition, steady state;
' a non-negative one gives a single animation frame. It then walks the path's pipes in order,
' collects x/y points into one ProfileSeriesRawData per value kind, and wraps each in a
' RENVEVIASeries. GetProfileParamValuePair supplies point values either from the output file or
' from the in-memory model, and ArrowProfilePressureConversion turns psia values into non-absolute
' pressure units. While walking the path it also fills the module-level JunctionLabels table with
' each junction's x position and point index.
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid.Classic
Imports Northwoods.Go
Imports EGIS.ShapeFileLib
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils
Imports DevExpress.Utils.Serializing
Imports DevExpress.Utils.Extensions
Imports MathLibraryArrow

Partial Module RENVEVIAGraphFunctions
    ''' <summary>
    ''' Module-level table keyed by junction index, holding JunctionLabelData entries. It is
    ''' recreated only by the whole-run build for the current scenario, so calls for single time
    ''' steps or other scenarios add to, or leave untouched, the table from that last build.
    ''' </summary>
    Private JunctionLabels As Hashtable

#Region "Profile"

    ''' <summary>
    ''' Returns the profile series for one scenario and one flow-path group. With TimeStep below
    ''' zero the list holds Max, then Min, then optionally Steady-State, in that order. With
    ''' TimeStep zero or above it holds one animated series. It returns an empty list if the first
    ''' pipe on the legacy path is not found in the output file.
    ''' </summary>
    Public Function BuildAllProfileSeriesForScenario(Instruction As RENVEVIAGraphInstruction_Standard, ParamInfo As RENVEVIAGraphParameterInfo, ScenarioIndex As Integer, YAxisNum As Integer, AddScenarioText As Boolean, GroupName As String, Optional TimeStep As Integer = -1) As List(Of RENVEVIASeries)
        ' Set afresh for every value type at every section in the legacy loop. It marks that the y
        ' value must go through the ambient-pressure conversion.
        Dim LoadArrowPressureAmbientTransValues As Boolean
        ' ########################################################################################
        ' Purpose:  Master Function for Profile Series
        ' ########################################################################################
        Dim ListOfProfileSeries As New List(Of RENVEVIASeries)
        Dim PipeNum As Integer
        Dim TotalPipeLen As Single
        Dim PipeIndex As Integer
        Dim CurrentTotalLength As Single
        Dim ns As Integer
        Dim NumPipeSections As Integer
        Dim SectionNum As Integer
        Dim SectionIndex As Integer
        Dim Length As Single
        Dim PipeSecLen As Single
        ' Never assigned below, so both ambient lookups that use it receive zero.
        Dim PAmbientTime As Single

        Dim Offset As Single
        Dim Factor As Single
        Dim xConversionFactor As Single
        Dim yUnits As String
        Dim ElementsInSeries As Dictionary(Of paramValEnum, ProfileSeriesRawData)
        Dim M As Integer
        Dim PipeIdx As Integer
        Dim Idx As Integer
        Dim JunctionLabelKey As JunctionLabelData
        Dim ScenarioHeader As String
        Dim GroupNameHeader As String

        ' Defaults give no change, y = 0 + 1 * value, unless
        ' GetProfileParameterConversionFactorAndOffset overrides them for the chosen parameter.
        Offset = 0.0!
        Factor = 1.0!
        ' Multiplies lengths stored in feet to give x in the graph's XUnits. For example, a 100 ft
        ' pipe plotted in metres becomes 100 times the returned factor.
        xConversionFactor = Units_Mod.Convert_From_Feet(ParamInfo.XUnits)
        yUnits = ParamInfo.YUnits
        ' Factor and Offset (and possibly yUnits) come back by reference. Every y value then
        ' becomes Offset + Factor * raw value, either inside GetProfileParamValuePair or in the
        ' newer branch below.
        GetProfileParameterConversionFactorAndOffset(ParamInfo.ParameterID, Factor, Offset, yUnits)

        ' One raw x/y buffer per value kind. The keys added here decide which series can be built
        ' at the end.
        ElementsInSeries = New Dictionary(Of paramValEnum, ProfileSeriesRawData)
        ' A negative TimeStep asks for the envelope over the whole run. A non-negative one asks
        ' for a single frame.
        If TimeStep < 0 Then
            ElementsInSeries.Add(paramValEnum.paramValMax, New ProfileSeriesRawData)
            ElementsInSeries.Add(paramValEnum.paramValMin, New ProfileSeriesRawData)
            ' And binds tighter than OrElse here, so steady state is added when ShowSteadyState is
            ' set, or when the app is appNumberFathom or appNumberArrow in a steady analysis. The
            ' same test as IsSteadyApp below guarantees that this key exists when the steady
            ' series is built.
            If ParamInfo.ShowSteadyState OrElse (Common_Mod.GetAppNumber = appNumbers.appNumberFathom Or Common_Mod.GetAppNumber = appNumbers.appNumberArrow) And FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeSteady Then ElementsInSeries.Add(paramValEnum.paramValSteadyState, New ProfileSeriesRawData)
        Else
            ' Any mode other than Output is stored under the solver key. However, the final step
            ' only builds a series for the Output and Solver modes.
            If Instruction.AnimateMode = RENVEVIAGraphInstruction_Standard.AnimationMode.Output Then
                ElementsInSeries.Add(paramValEnum.paramValAnimateOutfile, New ProfileSeriesRawData)
            Else
                ElementsInSeries.Add(paramValEnum.paramValAnimateSolver, New ProfileSeriesRawData)
            End If
        End If

        ' Only the whole-run build of the current scenario resets the junction table. Other
        ' scenarios and animation frames leave the existing labels intact.
        If TimeStep < 0 And ScenarioIndex = ScenarioMgr.CurrentNumber Then
            JunctionLabels = New Hashtable
        End If
        ' Idx counts section positions written across the whole path. M indexes JctIndices, so
        ' pipe number M runs from JctIndices(M) to JctIndices(M + 1).
        Idx = 0
        M = 0
        CurrentTotalLength = 0.0!
        ' ========================================================================================
        ' Loop to create Profile object
        ' ========================================================================================
        If Common_Mod.GetAppNumber <> appNumbers.appNumberArrow And Not (Common_Mod.GetAppNumber = appNumbers.appNumberXStream And FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeSteady) Then
            ' -------------------------------------------------------------------
            ' Old Implementation objects by flow path are needed to void max/min date issues due to screen placement
            ' Need to sequence pipes based on selected junctions using old GraphSubs methods that return the pipe sections associated with the current
            For Each PipeIdx In Instruction.ProfilePlotFlowPathByGroupName(GroupName).PipeIndices
                ' Maps the model pipe to its index in the output file through its number. An index
                ' of zero means the pipe is absent from the file.
                PipeNum = PipeObj(PipeIdx).Number
                PipeIndex = TransOutFile.GetObjIndexFromTag(ObjectType:=TransObjTypeEnum.TransObjTypePipe, Tag:=PipeNum)
                ' Stops the whole build and returns the empty list, discarding points already
                ' gathered for earlier pipes.
                If PipeIndex = 0 Then Return ListOfProfileSeries
                ' Pipe length from the output file, converted to x units. It is used both for
                ' uniform section spacing and for the end point of the pipe.
                TotalPipeLen = xConversionFactor * TransOutFile.GetPipeInputValue(PipeIndex, CTransientOutput.PipeInputDataEnum.pipeinputLenTotFeet)
                ' AndAlso binds tighter than OrElse. So appNumberFathom alone takes this branch,
                ' while appNumberImpulse takes it only when the pipe has more than one length
                ' segment in a steady analysis.
                If Common_Mod.GetAppNumber = appNumbers.appNumberFathom OrElse Common_Mod.GetAppNumber = appNumbers.appNumberImpulse AndAlso PipeObj(PipeIdx).NumLengthSegments > 1 AndAlso FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeSteady Then
                    If AddScenarioText Then
                        ' With AddScenarioText the segment count is read from the output file.
                        ' Otherwise it comes from the in-memory pipe object.
                        NumPipeSections = TransOutFile.GetPipeInputValue(PipeIndex, CTransientOutput.PipeInputDataEnum.pipeinputNumLenSegs)
                    Else
                        NumPipeSections = PipeObj(PipeIdx).NumLengthSegments
                    End If
                Else
                    If FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeSteady Then
                        ' A steady run of a single-segment pipe plots just its two ends.
                        NumPipeSections = 1
                    Else
                        NumPipeSections = TransOutFile.PipeNumComputeSec(PipeIndex)
                    End If
                End If
                ' Determines which end of the pipe touches the junction at the start of this leg.
                ' That decides whether sections are read forwards or backwards.
                ns = FindPipeEndpoint(PipeIdx, Instruction.ProfilePlotFlowPathByGroupName(GroupName).JctIndices(M))
                ' Uniform spacing. For example, a 100-unit pipe with 4 sections gives points at 0,
                ' 25, 50 and 75, then the end point at the running total plus 100.
                PipeSecLen = TotalPipeLen / NumPipeSections
                ' -----
                ' Loop to get pipe output values
                For SectionNum = 0 To NumPipeSections
                    If Common_Mod.GetAppNumber = appNumbers.appNumberArrow Then
                        PipeSecLen = TransOutFile.GetAxPointSingleValue(PipeInternalParameters.PIPE_INTERNAL_X, PipeIndex, SectionNum, 0.0F, TimeStep, ParamInfo.XUnits)
                    End If
                    ' When ns is 1 sections are read in stored order. Any other value reads them
                    ' back to front, so the path always runs away from JctIndices(M).
                    If ns = 1 Then
                        SectionIndex = SectionNum
                    Else
                        SectionIndex = NumPipeSections - SectionNum
                    End If
                    ' The last point of each pipe is placed at the running total rather than at SectionNum
                    ' * PipeSecLen. That way the pipe's end and the next pipe's first point share
                    ' the same x, and rounding does not build up along the path.
                    If SectionNum = NumPipeSections Then
                        ' The running path length advances here, once per pipe. The next pipe's
                        ' first point then starts at this same x.
                        CurrentTotalLength += TotalPipeLen
                        Length = CurrentTotalLength
                    Else
                        If Common_Mod.GetAppNumber = appNumbers.appNumberArrow Then
                            Length = PipeSecLen + CurrentTotalLength
                        Else
                            ' Pipes with unequal segments in a steady run use the stored
                            ' cumulative lengths instead of uniform spacing.
                            If PipeObj(PipeIdx).NumLengthSegments > 1 AndAlso FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeSteady Then
                                ' Created two statements for calculating length so that
                                ' pipe sections line up correctly when connecting pipes
                                If ns = 1 Then
                                    If AddScenarioText Then
                                        ' The forward direction adds the cumulative length up to
                                        ' this segment, in feet, converted to x units.
                                        Length = CurrentTotalLength + (TransOutFile.GetPipeCumLengthToSeg(PipeIndex, SectionIndex) * xConversionFactor)
                                    Else
                                        Length = CurrentTotalLength + (PipeObj(PipeIdx).LengthCumulative(SectionIndex) * xConversionFactor)
                                    End If
                                Else
                                    If AddScenarioText Then
                                        ' The reversed direction measures from the far end. For
                                        ' example, with a total of 100 ft and 30 ft cumulative to
                                        ' SectionIndex, the point sits 70 ft (converted) past the
                                        ' running total.
                                        Length = ((TransOutFile.GetPipeInputValue(PipeIndex, CTransientOutput.PipeInputDataEnum.pipeinputLenTotFeet)) - TransOutFile.GetPipeCumLengthToSeg(PipeIndex, SectionIndex)) * xConversionFactor + CurrentTotalLength
                                    Else
                                        Length = ((PipeObj(PipeIdx).LengthTotalFeet) - PipeObj(PipeIdx).LengthCumulative(SectionIndex)) * xConversionFactor + CurrentTotalLength
                                    End If
                                End If
                            Else
                                ' Uniform spacing: the section number times the section length,
                                ' offset by the length of the path already drawn.
                                Length = SectionNum * PipeSecLen + CurrentTotalLength
                            End If
                        End If
                    End If

                    ' Every value kind receives one point at this x for this section, so all
                    ' buffers stay aligned along the path.
                    For Each ValueType In ElementsInSeries.Keys
                        Dim ParamValuePair As Tuple(Of Single, Single)
                        ' Not AddScenarioText is passed as isCurrentScenario, so steady values for
                        ' the current scenario may come from the in-memory model instead of the
                        ' output file.
                        ParamValuePair = GetProfileParamValuePair(ValueType, ParamInfo.ParameterID, Offset, Factor, PipeIndex, PipeIdx, PipeNum, SectionIndex, NumPipeSections, Not AddScenarioText, TimeStep:=TimeStep)

                        LoadArrowPressureAmbientTransValues = False
                        ' In both analysis branches the flag becomes True only for stagnation or
                        ' static pressure.
                        If FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeSteady Or FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeTransientXTS Then
                            If ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStagnation Or ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStatic Then
                                LoadArrowPressureAmbientTransValues = True
                            End If
                        Else
                            If ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStagnation Or ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStatic Then
                                LoadArrowPressureAmbientTransValues = True
                            End If
                        End If

                        If LoadArrowPressureAmbientTransValues Then
                            ' Absolute units need no ambient pressure. Gauge-type units need one
                            ' to convert from psia.
                            If Not IsPressAbsolute(ParamInfo.YUnits) Then
                                Dim PAmbient As Single
                                ' With constant ambient pressure, multi-scenario output uses the
                                ' file's value at time zero, while the current scenario uses the
                                ' system setting.
                                If SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                                    If AddScenarioText Then
                                        PAmbient = TransOutFile.GetPAmbientTransValue(0.0F)
                                    Else
                                        PAmbient = SystemData.PAmbientPSIA
                                    End If
                                Else
                                    If AddScenarioText Then
                                        PAmbient = TransOutFile.GetPAmbientTransValue(PAmbientTime)
                                    Else
                                        ' For varying ambient pressure the current scenario
                                        ' computes it by elevation, at the time held in
                                        ' PAmbientTime.
                                        PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, PAmbientTime, 0)
                                    End If
                                End If
                                ' The converted value replaces the pair, and Item2 is set to NaN,
                                ' so only one point is written for this section.
                                ParamValuePair = Tuple.Create(ConvertPressure(ParamValuePair.Item1, "psia", ParamInfo.YUnits, PAmbient), Single.NaN)
                            End If
                        End If

                        ' X and Y are appended together so both lists keep equal length, which the
                        ' series constructor relies on.
                        ElementsInSeries(ValueType).XData.Add(Length)
                        ElementsInSeries(ValueType).YData.Add(ParamValuePair.Item1)
                        ' A second value, when present, is plotted at the same x, which draws a
                        ' vertical step.
                        If Not Single.IsNaN(ParamValuePair.Item2) Then
                            ElementsInSeries(ValueType).XData.Add(Length)
                            ElementsInSeries(ValueType).YData.Add(ParamValuePair.Item2)
                        End If

                    Next
                    ' Counts sections, not y values. After the pipe's last section it equals the
                    ' point index where the next pipe begins.
                    Idx += 1
                Next SectionNum

                'Retrieve/Store Junction Labels:
                'These are used not just for the profile graph but for any time vs or xx vs time
                'reflecting this is the weird assignment of ScenarioIndex=ScenarioMgr.CurrentNumber
                'in order for the labels to be held across scenarios.
                If TimeStep < 0 And ScenarioIndex = ScenarioMgr.CurrentNumber Then
                    ' The first junction of the path goes in only while the table is empty, at x =
                    ' 0 and index 0.
                    If JunctionLabels.Count = 0 Then
                        JunctionLabelKey = New JunctionLabelData(Instruction.ProfilePlotFlowPathByGroupName(GroupName).JctIndices(M), 0, 0, 0)
                        If Not JunctionLabels.ContainsKey(JunctionLabelKey.JctIndex) Then
                            JunctionLabels.Add(JunctionLabelKey.JctIndex, JunctionLabelKey)
                        End If
                    End If
                    ' The leg's end junction is stored at the accumulated path length and the
                    ' current point count.
                    JunctionLabelKey = New JunctionLabelData(Instruction.ProfilePlotFlowPathByGroupName(GroupName).JctIndices(M + 1), CurrentTotalLength, Idx, 0)
                    ' The first occurrence wins. A junction visited twice keeps its earlier
                    ' position.
                    If Not JunctionLabels.ContainsKey(JunctionLabelKey.JctIndex) Then
                        JunctionLabels.Add(JunctionLabelKey.JctIndex, JunctionLabelKey)
                    End If
                End If
                ' -----
                M += 1
            Next PipeIdx

        Else

            ' ========================================================================================
            ' Handle special case for Max/Min/SteadyState
            ' -------------------------------------------------------------------
            ' New Implementation for Max/Min/SteadyState making use of pipe objects by group name
            ' -------------------------------------------------------------------
            If ElementsInSeries.ContainsKey(paramValEnum.paramValMax) Or ElementsInSeries.ContainsKey(paramValEnum.paramValMax) Then
                Dim MaxSingleValues, MinSingleValues As List(Of Dictionary(Of Single, Single))
                Dim ProfileData As ProfileSeriesRawData
                ' Fills one dictionary per path pipe, mapping position along the pipe to the
                ' extreme value there. The lists come back by reference.
                GetMaxMinAxPointValuesAtPipe(ParamInfo.ParameterID, Instruction.ProfilePlotFlowPathByGroupName(GroupName).PipeIndices, MaxSingleValues, MinSingleValues)
                If ElementsInSeries.ContainsKey(paramValEnum.paramValMax) Then
                    ProfileData = ElementsInSeries(paramValEnum.paramValMax)
                    Dim PreviousIndex As Single = 0.0
                    Dim PreviousLength As Single = 0.0
                    For Each CurrentDictionary In MaxSingleValues
                        ' Each pipe is shifted by the last key of the previous pipe, which is
                        ' treated as that pipe's length. For example, if pipe 1's keys end at 100,
                        ' pipe 2's positions start at 100 * xConversionFactor.
                        PreviousLength += xConversionFactor * PreviousIndex
                        PreviousIndex = 0.0
                        For Each SingleValue In CurrentDictionary.Keys
                            Dim YValue As Single = CurrentDictionary(SingleValue)
                            ' Values at or below the special output flag threshold become NaN,
                            ' which leaves a gap in the plotted line.
                            If YValue <= Common_Mod.GetSpecialOutputFlags(0, True) Then
                                YValue = Single.NaN
                            Else
                                If ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStagnation Or ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStatic Then
                                    ' Pressure is converted from psia to the chosen units on the
                                    ' raw value, before Offset and Factor are applied on the next
                                    ' lines.
                                    YValue = ArrowProfilePressureConversion(ParamInfo.YUnits, YValue, AddScenarioText)
                                End If
                            End If
                            PreviousIndex = SingleValue
                            ProfileData.XData.Add(SingleValue * xConversionFactor + PreviousLength)
                            ' NaN passes through the scaling unchanged, so flagged points stay
                            ' gaps.
                            ProfileData.YData.Add(Offset + Factor * YValue)
                        Next
                    Next
                End If
                If ElementsInSeries.ContainsKey(paramValEnum.paramValMin) Then
                    ' Same construction as the max series, using the min dictionaries.
                    ProfileData = ElementsInSeries(paramValEnum.paramValMin)
                    Dim PreviousIndex As Single = 0.0
                    Dim PreviousLength As Single = 0.0
                    For Each CurrentDictionary In MinSingleValues
                        ' Offsets each pipe by the previous pipe's last position, as for the max
                        ' series.
                        PreviousLength += xConversionFactor * PreviousIndex
                        PreviousIndex = 0.0
                        For Each SingleValue In CurrentDictionary.Keys
                            Dim YValue As Single = CurrentDictionary(SingleValue)
                            ' Flagged values become NaN gaps, matching the max series.
                            If YValue <= Common_Mod.GetSpecialOutputFlags(0, True) Then
                                YValue = Single.NaN
                            Else
                                If ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStagnation Or ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStatic Then
                                    YValue = ArrowProfilePressureConversion(ParamInfo.YUnits, YValue, AddScenarioText)
                                End If
                            End If
                            PreviousIndex = SingleValue
                            ProfileData.XData.Add(SingleValue * xConversionFactor + PreviousLength)
                            ProfileData.YData.Add(Offset + Factor * YValue)
                        Next
                    Next
                End If
            End If
            ' ========================================================================================
            ' Handle standard profile series
            For Each ValueType In ElementsInSeries.Keys
                ' At most one of SteadyState and the animated types is ever present. One is added
                ' only for TimeStep < 0 and the other only for TimeStep >= 0, so CurrentTotalLength
                ' and M advance once per pipe even though they are not reset between value types.
                If ValueType = paramValEnum.paramValSteadyState Or ValueType = paramValEnum.paramValAnimateOutfile Or ValueType = paramValEnum.paramValAnimateSolver Then
                    ' All points for this value kind go into its buffer as the path pipes are
                    ' walked in order.
                    Dim ProfileData As ProfileSeriesRawData = ElementsInSeries(ValueType)
                    For Each PipeIndex In Instruction.ProfilePlotFlowPathByGroupName(GroupName).PipeIndices
                        Dim PipeNumber As Integer = PipeObj(PipeIndex).Number
                        Dim NumberTransPipeIndex As Integer = TransOutFile.GetObjIndexFromTag(ObjectType:=TransObjTypeEnum.TransObjTypePipe, Tag:=PipeNumber)
                        ' Unlike the legacy loop, a missing pipe ends the walk but keeps the
                        ' points already gathered and still builds the series.
                        If NumberTransPipeIndex = 0 Then Exit For
                        Dim TotalPipeLength As Single = xConversionFactor * TransOutFile.GetPipeInputValue(NumberTransPipeIndex, CTransientOutput.PipeInputDataEnum.pipeinputLenTotFeet)
                        ' The number of axial points can differ per pipe and per time step. Points
                        ' run from index 0 to this last index inclusive.
                        Dim LastPipeSectionIndex As Integer = TransOutFile.GetNumAxPointsForPipe(NumberTransPipeIndex, 0, TimeStep) - 1
                        ' The pipe end touching JctIndices(M), which sets the reading direction
                        ' below.
                        Dim EndPointToStart As Integer = FindPipeEndpoint(PipeIndex, Instruction.ProfilePlotFlowPathByGroupName(GroupName).JctIndices(M))

                        For CurrentPipeSection = 0 To LastPipeSectionIndex

                            ' The point's own x position along the pipe, read from the output file
                            ' already in XUnits. It is added to the path length drawn so far.
                            Dim PipeSectionLength As Single = TransOutFile.GetAxPointSingleValue(PipeInternalParameters.PIPE_INTERNAL_X, NumberTransPipeIndex, CurrentPipeSection, TimeStep:=TimeStep, Units:=ParamInfo.XUnits)

                            Dim xx As Integer
                            ' An end value of 1 keeps the stored order. Otherwise the values are
                            ' read mirrored, so index 0 pairs with the last point.
                            If EndPointToStart = 1 Then
                                xx = CurrentPipeSection
                            Else
                                xx = LastPipeSectionIndex - CurrentPipeSection
                            End If

                            Dim TotalLengthSoFar As Single
                            ' The last point is placed at the path total plus the full pipe
                            ' length, so adjacent pipes meet at one x.
                            If CurrentPipeSection = LastPipeSectionIndex Then
                                CurrentTotalLength += TotalPipeLength
                                TotalLengthSoFar = CurrentTotalLength
                            Else
                                TotalLengthSoFar = PipeSectionLength + CurrentTotalLength
                            End If

                            ' LastPipeSectionIndex is passed as the section count, so xx equal to
                            ' it selects the outlet output type and xx = 0 selects the inlet.
                            Dim ParamValuePair As Tuple(Of Single, Single) = GetProfileParamValuePair(ValueType, ParamInfo.ParameterID, Offset, Factor, NumberTransPipeIndex, PipeIndex, PipeNumber, xx, LastPipeSectionIndex, Not AddScenarioText, TimeStep:=TimeStep)
                            ' NaN values skip the pressure conversion and stay gaps.
                            If Not Single.IsNaN(ParamValuePair.Item1) Then
                                If ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStagnation Or ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStatic Then
                                    ParamValuePair = Tuple.Create(ArrowProfilePressureConversion(ParamInfo.YUnits, ParamValuePair.Item1, AddScenarioText), ParamValuePair.Item2)
                                End If
                            End If
                            If Not Single.IsNaN(ParamValuePair.Item2) Then
                                If ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStagnation Or ParamInfo.ParameterID = GraphProfileEnum.GraphProfilePressureStatic Then
                                    ParamValuePair = Tuple.Create(ParamValuePair.Item1, ArrowProfilePressureConversion(ParamInfo.YUnits, ParamValuePair.Item2, AddScenarioText))
                                End If
                            End If
                            ' X and Y are appended in step, as in the legacy loop.
                            ProfileData.XData.Add(TotalLengthSoFar)
                            ProfileData.YData.Add(ParamValuePair.Item1)
                            If Not Single.IsNaN(ParamValuePair.Item2) Then
                                ProfileData.XData.Add(TotalLengthSoFar)
                                ProfileData.YData.Add(ParamValuePair.Item2)
                            End If
                            ' Advances once per axial point. Its value after the pipe becomes the
                            ' junction's point index below.
                            Idx += 1
                        Next CurrentPipeSection

                        'Retrieve/Store Junction Labels:
                        'These are used not just for the profile graph but for any time vs or xx vs time
                        'reflecting this is the weird assignment of ScenarioIndex=ScenarioMgr.CurrentNumber
                        'in order for the labels to be held across scenarios.
                        If TimeStep < 0 And ScenarioIndex = ScenarioMgr.CurrentNumber Then
                            ' The empty-table check puts the path's first junction in at x = 0 and
                            ' index 0, once.
                            If JunctionLabels.Count = 0 Then
                                JunctionLabelKey = New JunctionLabelData(Instruction.ProfilePlotFlowPathByGroupName(GroupName).JctIndices(M), 0, 0, 0)
                                If Not JunctionLabels.ContainsKey(JunctionLabelKey.JctIndex) Then
                                    JunctionLabels.Add(JunctionLabelKey.JctIndex, JunctionLabelKey)
                                End If
                            End If
                            ' The leg's end junction is stored at the accumulated length and point
                            ' count. Existing keys are kept.
                            JunctionLabelKey = New JunctionLabelData(Instruction.ProfilePlotFlowPathByGroupName(GroupName).JctIndices(M + 1), CurrentTotalLength, Idx, 0)
                            If Not JunctionLabels.ContainsKey(JunctionLabelKey.JctIndex) Then
                                JunctionLabels.Add(JunctionLabelKey.JctIndex, JunctionLabelKey)
                            End If
                        End If
                        M += 1
                    Next PipeIndex
                End If
            Next
        End If

        '#### Create series objects and return
        ScenarioHeader = ""

        ' Scenario names prefix the series only when several scenarios are shown together.
        If AddScenarioText Then ScenarioHeader = ScenarioMgr.Scenario(ScenarioIndex).Name & " - "

        GroupNameHeader = ""
        If GroupName <> "" Then GroupNameHeader = " - " & GroupName

        ' The whole-run build always has max and min buffers, because both keys were added for
        ' negative time steps.
        If TimeStep < 0 Then
            Dim MaxSeries = New RENVEVIASeries(ScenarioHeader & "Max " & ParamInfo.ParameterName & GroupNameHeader,
                                              ElementsInSeries(paramValEnum.paramValMax).XData,
                                              ElementsInSeries(paramValEnum.paramValMax).YData, ParamInfo, GraphTypeEnum.Profile, YAxisNum)
            ' A hidden series is still added, so the list keeps the same Max, Min order whether or
            ' not they are shown.
            If Not ParamInfo.ShowMax Then MaxSeries.PlotSeries = False
            ListOfProfileSeries.Add(MaxSeries)
            Dim MinSeries = New RENVEVIASeries(ScenarioHeader & "Min " & ParamInfo.ParameterName & GroupNameHeader,
                                              ElementsInSeries(paramValEnum.paramValMin).XData,
                                              ElementsInSeries(paramValEnum.paramValMin).YData, ParamInfo, GraphTypeEnum.Profile, YAxisNum)
            If Not ParamInfo.ShowMin Then MinSeries.PlotSeries = False
            ListOfProfileSeries.Add(MinSeries)
            ' The same condition that added the steady-state key at the start, so the lookup below
            ' cannot miss.
            Dim IsSteadyApp As Boolean = (Common_Mod.GetAppNumber = appNumbers.appNumberFathom Or Common_Mod.GetAppNumber = appNumbers.appNumberArrow) And FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeSteady
            If ParamInfo.ShowSteadyState OrElse IsSteadyApp Then
                Dim SteadySeries As RENVEVIASeries
                ' Steady apps plot the bare parameter name. Otherwise the localized "Steady-State"
                ' label precedes it.
                Dim SteadyStateLabel As String = If(IsSteadyApp, "", LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Steady-State") & " ")

                SteadySeries = New RENVEVIASeries(ScenarioHeader & SteadyStateLabel & ParamInfo.ParameterName & GroupNameHeader,
                                              ElementsInSeries(paramValEnum.paramValSteadyState).XData,
                                              ElementsInSeries(paramValEnum.paramValSteadyState).YData, ParamInfo, GraphTypeEnum.Profile, YAxisNum)
                ListOfProfileSeries.Add(SteadySeries)
            End If
        Else
            'For the main profile graph, the above MaxMin series are not used, therefore this series is but a single one.
            If Instruction.AnimateMode = RENVEVIAGraphInstruction_Standard.AnimationMode.Output Then
                Dim SingleData = New RENVEVIASeries(ScenarioHeader & ParamInfo.ParameterName & GroupNameHeader,
                                              ElementsInSeries(paramValEnum.paramValAnimateOutfile).XData,
                                              ElementsInSeries(paramValEnum.paramValAnimateOutfile).YData, ParamInfo, GraphTypeEnum.Profile, YAxisNum)
                ListOfProfileSeries.Add(SingleData)
            ElseIf Instruction.AnimateMode = RENVEVIAGraphInstruction_Standard.AnimationMode.Solver Then
                Dim SingleData = New RENVEVIASeries(ScenarioHeader & ParamInfo.ParameterName & GroupNameHeader,
                                              ElementsInSeries(paramValEnum.paramValAnimateSolver).XData,
                                              ElementsInSeries(paramValEnum.paramValAnimateSolver).YData, ParamInfo, GraphTypeEnum.Profile, YAxisNum)
                ListOfProfileSeries.Add(SingleData)
            End If
        End If

        Return ListOfProfileSeries
    End Function

    ''' <summary>
    ''' Converts a psia value into PressureUnits when they are not absolute units, using an ambient
    ''' pressure taken at time zero. Absolute units return the value unchanged.
    ''' </summary>
    Private Function ArrowProfilePressureConversion(PressureUnits As String, ValueIn As Single, isMultiScenario As Boolean) As Single
        If Not IsPressAbsolute(PressureUnits) Then

            Dim PAmbient As Single
            Dim TimeTemp As Single
            ' For multiple scenarios both ambient cases read the output file's ambient value at
            ' time zero.
            If SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                If isMultiScenario Then
                    TimeTemp = 0.0
                    PAmbient = TransOutFile.GetPAmbientTransValue(TimeTemp)
                Else
                    ' The current scenario with constant ambient pressure uses the system's psia
                    ' setting.
                    PAmbient = SystemData.PAmbientPSIA
                End If
            Else
                If isMultiScenario Then
                    TimeTemp = 0.0
                    PAmbient = TransOutFile.GetPAmbientTransValue(TimeTemp)
                Else
                    ' The current scenario with varying ambient pressure evaluates it by elevation
                    ' at time zero.
                    PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, 0.0, 0)
                End If
            End If
            Return ConvertPressure(ValueIn, "psia", PressureUnits, PAmbient)
        Else
            Return ValueIn
        End If

    End Function
    ''' <summary>
    ''' Returns one scaled value for a pipe section as Item1. Item2 is initialised to NaN and is not
    ''' assigned in this body. Values at or below the special output flag become NaN before scaling.
    ''' </summary>
    Private Function GetProfileParamValuePair(ValueType As GlobalDeclarations.paramValEnum, ParamID As GlobalDeclarations.transFilePipeEnum, Offset As Single, Factor As Single, FilePipeIndex As Integer, PipeIndex As Integer, PipeTag As Integer, PipeSection As Integer, NumPipeSections As Integer, isCurrentScenario As Boolean, Optional TimeStep As Integer = -1) As Tuple(Of Single, Single)
        Dim FirstPair As Single
        Dim SecondPair As Single = Single.NaN
        Dim convert = True
        Dim FromSolver = True
        Dim MaxMin As GlobalDeclarations.MaxMinEnum

        FromSolver = False

        Select Case ValueType
            Case paramValEnum.paramValSteadyState, paramValEnum.paramValAnimateOutfile, paramValEnum.paramValAnimateSolver
                ' The whole-run request (-1) is read at time step zero for the single-value kinds.
                If TimeStep = -1 Then TimeStep = 0
                ' Section 0 is the pipe inlet, read through the parameter's inlet output type.
                If PipeSection = 0 Or FromSolver Then
                    Dim SS As Integer = PipeProfileParameters(ParamID).InletPipeOutputType
                    If ValueType = paramValEnum.paramValSteadyState And isCurrentScenario Then
                        ' The array is sized so that index PipeIndex exists. Only that element is
                        ' read after GetPipeOutputVars fills it.
                        Dim Values(PipeIndex) As Double
                        Dim Units As String = "", Averaged As Boolean = False, InSeconds As Boolean = False, UseOutputFileOnly As Boolean = False
                        ' For the current scenario's steady state the value comes from the
                        ' in-memory results instead of the output file.
                        GetPipeOutputVars(Values, SS, Units, PipeIndex, Averaged, InSeconds, TimeStep, UseOutputFileOnly)
                        FirstPair = Values(PipeIndex)
                    Else
                        ' Other scenarios and animated frames read the averaged inlet value from
                        ' the output file.
                        FirstPair = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, FilePipeIndex, SS, , TimeStep, Averaged:=True)
                    End If

                ElseIf PipeSection = NumPipeSections Then
                    Dim SS As Integer = PipeProfileParameters(ParamID).OutletPipeOutputType
                    If ValueType = paramValEnum.paramValSteadyState And isCurrentScenario Then
                        Dim Values(PipeIndex) As Double
                        Dim Units As String = "", Averaged As Boolean = False, InSeconds As Boolean = False, UseOutputFileOnly As Boolean = False
                        GetPipeOutputVars(Values, SS, Units, PipeIndex, Averaged, InSeconds, TimeStep, UseOutputFileOnly)
                        FirstPair = Values(PipeIndex)
                    Else
                        FirstPair = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, FilePipeIndex, SS, , TimeStep, Averaged:=True)
                    End If
                Else
                    ' Interior sections read the axial-point value, averaged, at the requested
                    ' time step.
                    FirstPair = TransOutFile.GetAxialPointParameter(ParamID, FilePipeIndex, PipeSection, TimeStep:=TimeStep, Averaged:=True)
                End If

            Case paramValEnum.paramValMax, paramValEnum.paramValMin
                ' Chooses the maximum or minimum flag for the output-file lookup.
                MaxMin = If(ValueType = paramValEnum.paramValMax, GlobalDeclarations.MaxMinEnum.MaxFlag, GlobalDeclarations.MaxMinEnum.MinFlag)
                ' The largest or smallest value over all times at the pipe's inlet (section 0) or outlet.
                Dim SS As Integer = If(PipeSection = 0, PipeProfileParameters(ParamID).InletPipeOutputType, PipeProfileParameters(ParamID).OutletPipeOutputType)
                FirstPair = TransOutFile.GetMaxMinValue(TransObjTypeEnum.TransObjTypePipe, FilePipeIndex, SS, MaxMin)

        End Select

        ' The special output flag threshold marks unavailable data. Such values become NaN so the
        ' graph shows a gap.
        If FirstPair <= Common_Mod.GetSpecialOutputFlags(0, True) Then FirstPair = Single.NaN
        If convert Then
            ' Applies the unit scaling from the caller. A NaN stays NaN, so gaps survive the
            ' conversion.
            FirstPair = Offset + Factor * FirstPair
            If Not Single.IsNaN(SecondPair) Then SecondPair = Offset + Factor * SecondPair
        End If

        Return Tuple.Create(FirstPair, SecondPair)

    End Function

#End Region

    ''' <summary>
    ''' Returns the parameter value at the specfied pipe and section in base units
    ''' </summary>
    ''' <param name="Param">Parameter to return value for, for acceptable values see GlobalDeclarations.TransFilePipeEnum enumeration</param>
    ''' <param name="Pipetag">Tag associated with pipe to return value of the specified parameter for</param>
    ''' <param name="PipeSection">Section of pipe to return value of the specified parameter for</param>
    ''' <param name="Time">Optional argument which specifies a time in seconds at which weird parameters (bxtime, bxtemp, utime, utemp, axheat) should be evaluated at; by default it is 0</param>
    ''' <param name="localTimeStep">Optional Argument that identifies the timestep of the returned value, if not included or -1 the timestep will be the current one.</param>
    ''' <param name="Units">Optional argument specifing the units of the value to return.</param>
    ''' <returns>Value of the specified parameter in base units</returns>
    ''' <remarks></remarks>
    Public Function GetSinglePipeValue(ByRef Param As transFilePipeEnum, ByRef Pipetag As Integer, ByRef PipeSection As Long, Optional ByRef Time As Single = 0.0F, Optional ByRef localTimeStep As Long = -1, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = False) As Single

    End Function

End Module
