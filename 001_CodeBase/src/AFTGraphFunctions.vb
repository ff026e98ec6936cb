' Turns a graph instruction into chart data objects. For standard graphs (transient pipe,
' transient junction, profile, forces, XTS), each parameter gets its own data object. Each
' scenario's transient output file is opened in turn to gather that parameter's series and those
' of its linked parameters, and flat design-alert lines are added once all scenarios are done.
' Pump-vs-system and slurry system-curve graphs instead yield one data object built from the
' pump/system curve builders. The module-level DesignAlertNamePlotted list is shared state between
' the builder and BuildAllDesignAlertSeriesForParam, and CombineAxes and IsDAParamPressure decide
' axis placement and alert unit conversion.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevExpress.Internal
Imports DevExpress.Utils.Svg.CommonSvgImages
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Model.History
Imports DevExpress.XtraCharts
Imports DevExpress.XtraRichEdit.Model
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports DevExpress.XtraEditors
Imports DevExpress

Partial Module RENVEVIAGraphFunctions
    ''' <summary>
    ''' Evaluated once when the module is initialised: "Pump" for the Fathom or Impulse app numbers,
    ''' "Compressor/Fan" for any other app.
    ''' </summary>
    Dim PumpTypeText As String = If(GetAppNumber("") = appNumbers.appNumberFathom Or GetAppNumber("") = appNumbers.appNumberImpulse, "Pump", "Compressor/Fan")
    ''' <summary>
    ''' Names (with their " (Min)"/" (Max)" suffix) of design alerts already drawn.
    ''' BuildAllDesignAlertSeriesForParam reads and appends to it, and the builder clears it per
    ''' parameter.
    ''' </summary>
    Dim DesignAlertNamePlotted As New List(Of String)

#Region "Standard Graph Data Functions"
    ''' <summary>
    ''' Returns one data object per standard parameter, or exactly one for the system-curve types.
    ''' If the graph form already holds error messages after scenario setup, it returns an empty
    ''' list.
    ''' </summary>
    Public Function BuildAFTGraphDataFromInstruction(ByVal Instruction As RENVEVIAGraphInstruction) As List(Of RENVEVIAGraphData)
        Dim graphDataList As New List(Of RENVEVIAGraphData)

        ' Transient pipe/junction graphs set up scenarios using prior scenarios; forces and
        ' profile graphs use neither saved nor prior ones; other types skip scenario setup here.
        Select Case Instruction.GraphType
            Case GraphTypeEnum.TransientPipe, GraphTypeEnum.TransientJct
                FORMGraphData.SetupScenarios(bUseSavedScenarios:=False, bUsePriorScenarios:=True)
            Case GraphTypeEnum.Forces, GraphTypeEnum.Profile
                FORMGraphData.SetupScenarios(bUseSavedScenarios:=False, bUsePriorScenarios:=False)

        End Select

        If FORMGraph.ErrorMessages.Count > 0 Then Return graphDataList
        ' Item1 is the main title, Item2 the X title, and Item3 the Y title, which only the
        ' system-curve branch uses.
        Dim mainTitleXTitleYTitle1 = GetGraphMainTitleAndAxesTitles(Instruction)

        ' Any type other than the two system-curve types is treated as a standard instruction and
        ' cast to RENVEVIAGraphInstruction_Standard.
        If Instruction.GraphType <> GraphTypeEnum.PumpVsSystemCurve And Instruction.GraphType <> GraphTypeEnum.SlurrySystemCurve Then
            'Standard Graph Type
            Dim InstructStandard As RENVEVIAGraphInstruction_Standard = CType(Instruction, RENVEVIAGraphInstruction_Standard)

            For Each paramInfo As RENVEVIAGraphParameterInfo In InstructStandard.Parameters
                ' Cleared per parameter, so a design alert is suppressed only if the same name was
                ' already drawn for this parameter or one of its linked parameters.
                DesignAlertNamePlotted.Clear()
                Dim graphData As RENVEVIAGraphData
                ' The animated subclass is created when any animation mode is set, so the static
                ' and per-timestep series can be filled further down.
                If InstructStandard.AnimateMode = RENVEVIAGraphInstruction_Standard.AnimationMode.None Then
                    graphData = New RENVEVIAGraphData
                Else
                    graphData = New RENVEVIAAnimatedGraphData

                End If


                For Each ScenarioIndex As Integer In InstructStandard.TimeStepRangeByScenario.Keys
                    ' Output files are closed before each scenario's transient file is opened, and
                    ' that file stays open only while this scenario's series are read.
                    CloseMSOutputFiles()
                    TransOutFile.OpenFile(False, ScenarioIndex, False)


                    ' Scenario text is added to series names only when the range holds more than
                    ' one scenario, e.g. two scenarios with the same parameter stay
                    ' distinguishable.
                    graphData.Series.AddRange(GetAllStandardGraphSeriesForScenario(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramInfo, ScenarioIndex, 1, (InstructStandard.TimeStepRangeByScenario.Keys.Count > 1)))

                    For Each paramLink In paramInfo.LinkedParameters
                        ' The axis is decided from the main parameter, not the linked one: all
                        ' linked parameters share axis 1 when CombineAxes is true for it,
                        ' otherwise they go to axis 2.
                        Dim axis As Integer = If(CombineAxes(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramInfo) = True, 1, 2)
                        graphData.Series.AddRange(GetAllStandardGraphSeriesForScenario(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramLink, ScenarioIndex, axis, (InstructStandard.TimeStepRangeByScenario.Keys.Count > 1)))
                    Next

                    TransOutFile.CloseFile(False)
                Next


                ' Alerts need at least one series, because the first series' X values become the X
                ' points of every alert line.
                If paramInfo.ShowDesignAlerts Then
                    If graphData.Series.Count > 0 Then
                        If Instruction.GraphType = GraphTypeEnum.Profile Then
                            ' Profile graphs build alerts per flow-path group so each group's pipe
                            ' or junction indices are used and the group name is appended to the
                            ' series name.
                            For Each flowPathName In InstructStandard.ProfilePlotFlowPathByGroupName.Keys
                                graphData.Series.AddRange(BuildAllDesignAlertSeriesForParam(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramInfo, graphData.Series(0).XData, 1, flowPathName))
                                For Each paramLink In paramInfo.LinkedParameters
                                    graphData.Series.AddRange(BuildAllDesignAlertSeriesForParam(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramLink, graphData.Series(0).XData, If(CombineAxes(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramInfo) = True, 1, 2), flowPathName))
                                Next
                            Next
                        Else
                            graphData.Series.AddRange(BuildAllDesignAlertSeriesForParam(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramInfo, graphData.Series(0).XData, 1))
                            For Each paramLink In paramInfo.LinkedParameters
                                graphData.Series.AddRange(BuildAllDesignAlertSeriesForParam(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramLink, graphData.Series(0).XData, If(CombineAxes(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramInfo) = True, 1, 2)))
                            Next
                        End If
                    End If
                End If


                graphData.GraphInstruction = Instruction
                graphData.FormatIndex = paramInfo.FormatIndex


                graphData.JunctionLabelInfo = JunctionLabels

                ' populate staticSeriesList within graph data...
                If TypeOf graphData Is RENVEVIAAnimatedGraphData Then
                    Dim graphDataA = CType(graphData, RENVEVIAAnimatedGraphData)
                    graphDataA.StaticSeries.AddRange(graphDataA.Series)
                    graphDataA.ParameterInfo = paramInfo

                    For Each ScenarioIndex In InstructStandard.TimeStepRangeByScenario.Keys
                        ' The key-0 list is created only once, so each scenario's step-0 series
                        ' append to the same list.
                        If Not graphDataA.SeriesByTimestep.ContainsKey(0) Then graphDataA.SeriesByTimestep.Add(0, New List(Of RENVEVIASeries)())
                        graphDataA.SeriesByTimestep(0).AddRange(BuildProfileSeriesForScenarioAtTimeStep(CType(graphData, RENVEVIAAnimatedGraphData), ScenarioIndex, 0, True))
                    Next

                End If

                graphData.Title = mainTitleXTitleYTitle1.Item1
                graphData.XTitle = mainTitleXTitleYTitle1.Item2

                ' The first Y title is the parameter name, followed by its display unit through
                ' AddParen when units exist.
                graphData.YTitles.Add(paramInfo.ParameterName + If(UnitsExist(paramInfo.YUnits), " " + AddParen(GetCustomDisplayUnit(paramInfo.YUnitFamily, paramInfo.YUnits), False), ""))

                ' Add Y axis for Each parameter linked parameter
                For Each paramLink In paramInfo.LinkedParameters
                    ' The same axis rule as the series loop is used, so titles line up with the
                    ' axes the linked series were placed on.
                    Dim axis As Integer = If(CombineAxes(CType(Instruction, RENVEVIAGraphInstruction_Standard), paramInfo) = True, 1, 2)
                    If axis = 2 Then
                        graphData.YTitles.Add(paramLink.ParameterName + If(UnitsExist(paramLink.YUnits), " " + AddParen(GetCustomDisplayUnit(paramLink.YUnitFamily, paramLink.YUnits), False), ""))
                    Else
                        ' On a shared axis the first title is rebuilt as "Main/Linked" with the
                        ' main unit. With several linked parameters each pass overwrites it, so
                        ' the title ends as "Main/LastLinked".
                        graphData.YTitles(0) = paramInfo.ParameterName + "/" + paramLink.ParameterName + If(UnitsExist(paramInfo.YUnits), " " + AddParen(GetCustomDisplayUnit(paramInfo.YUnitFamily, paramInfo.YUnits), False), "")
                    End If
                Next


                graphDataList.Add(graphData)
            Next
        Else
            ' The graph form is told the solver is running for system curves while the curve
            ' series below are built; the flag is cleared after the data is added.
            FORMGraph.RunningSolverForSystemCurve = True


            Dim thread_data As New RENVEVIAGraphData()
            Dim instruct As RENVEVIAGraphInstruction_PumpvSystem = CType(Instruction, RENVEVIAGraphInstruction_PumpvSystem)


            If Instruction.GraphType <> GraphTypeEnum.SlurrySystemCurve Then
                Dim pumpSysCurveSet As RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveSeriesSet = instruct.GetCompositeCurveSetAndDetach()

                ' Interstage bleed curves come from one builder; otherwise the layout depends on
                ' whether one pump or several are in the curve set.
                If instruct.PumpSysCurveType <> RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveTypeEnum.InterstageBleed Then
                    ' With exactly one pump tag, the series are the system curve, the pump curve
                    ' and, optionally, the efficiency curve for that tag.
                    If instruct.PumpCurveSetByTag.Count = 1 Then

                        Dim pumpTag As Integer = instruct.GetFirstCurveSetPumpTag()

                        thread_data.Series.AddRange(BuildPvSSeries_SinglePump_SystemCurve(CType(Instruction, RENVEVIAGraphInstruction_PumpvSystem), pumpTag))
                        thread_data.Series.AddRange(BuildPvSSeries_SinglePump_PumpCurve(CType(Instruction, RENVEVIAGraphInstruction_PumpvSystem), pumpTag))

                        If instruct.ShowEfficiencyCurves Then
                            thread_data.Series.AddRange(BuildPvSSeries_SinglePump_PumpEfficiencyCurve(instruct, pumpTag))
                        End If

                    Else
                        ' With several pumps, showCatalog takes the composite set's ShowCorrected
                        ' flag and showCurves takes its ShowCatalog or ShowCurve flag. Both are
                        ' false when no composite set exists.
                        Dim showCatalog As Boolean = (pumpSysCurveSet IsNot Nothing AndAlso pumpSysCurveSet.ShowCorrected)
                        Dim showCurves As Boolean = pumpSysCurveSet IsNot Nothing AndAlso (pumpSysCurveSet.ShowCatalog Or pumpSysCurveSet.ShowCurve)
                        thread_data.Series.AddRange(BuildPvSSeries_MultiPump_SystemCurve(CType(Instruction, RENVEVIAGraphInstruction_PumpvSystem), showCatalog))
                        thread_data.Series.AddRange(BuildPvSSeries_MultiPump_CompositePumpCurve(CType(Instruction, RENVEVIAGraphInstruction_PumpvSystem), showCurves, showCatalog))

                        ' The two flags are then reused for the individual pumps: True asks about
                        ' one kind of individual display and False about the other.
                        showCatalog = False
                        showCurves = False
                        If instruct.AreAnyIndividualPumpsShown(True) Then showCatalog = True
                        If instruct.AreAnyIndividualPumpsShown(False) Then showCurves = True

                        If showCurves Or showCatalog Then
                            ' Individual pump curves are built up to three times with the same
                            ' flags: no speed, then full speed and minimum speed when any pump
                            ' shows them.
                            thread_data.Series.AddRange(BuildPvSSeries_MultiPump_PumpCurve(CType(Instruction, RENVEVIAGraphInstruction_PumpvSystem), showCatalog, showCurves, Graph.AORPORProcessor.PumpSpeedEnum.None))
                        End If


                        If instruct.AreAnyFullSpeedPumpsShown Then
                            thread_data.Series.AddRange(BuildPvSSeries_MultiPump_PumpCurve(CType(Instruction, RENVEVIAGraphInstruction_PumpvSystem), showCatalog, showCurves, Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed))
                        End If

                        If instruct.AreAnyMinSpeedPumpsShown Then
                            thread_data.Series.AddRange(BuildPvSSeries_MultiPump_PumpCurve(CType(Instruction, RENVEVIAGraphInstruction_PumpvSystem), showCatalog, showCurves, Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed))
                        End If

                        If instruct.ShowEfficiencyCurves Then
                            thread_data.Series.AddRange(BuildPvSSeries_MultiPump_EfficiencyCurve(instruct))
                        End If
                    End If

                Else
                    thread_data.Series.AddRange(BuildPvSSeries_Interstage_AllCurves(instruct))


                End If
            Else
                ' Slurry curves are added only with SSL enabled and settling access. Otherwise the
                ' data object still goes into the list, with no series.
                If SSLEnabled And FORMMDI.SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesSettling Then
                    thread_data.Series.AddRange(BuildPvSSeries_Slurry_AllCurves(instruct))
                End If
            End If

            thread_data.GraphInstruction = instruct
            thread_data.Title = mainTitleXTitleYTitle1.Item1
            thread_data.XTitle = mainTitleXTitleYTitle1.Item2
            thread_data.YTitles.Add(mainTitleXTitleYTitle1.Item3)

            ' A second Y title for efficiency is added when efficiency curves are shown, giving
            ' the efficiency series their own axis title.
            If instruct.ShowEfficiencyCurves Then
                thread_data.YTitles.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Efficiency " + AddParen(GetCustomDisplayUnit(GetUnitFamilyIndexFromUnitName("Percent"), "Percent"), False), "", "", "", "", "", ""))
            End If


            graphDataList.Add(thread_data)

            FORMGraph.RunningSolverForSystemCurve = False
        End If


        Return graphDataList
    End Function

    ''' <summary>
    ''' Dispatches on the graph type to the matching series builder. Profile graphs concatenate the
    ''' series of every flow-path group, passing -1 as the last argument. A graph type not listed
    ''' leaves Result unassigned, so Nothing is returned.
    ''' </summary>
    Public Function GetAllStandardGraphSeriesForScenario(ByVal Instruction As RENVEVIAGraphInstruction_Standard, ByVal ParamInfo As RENVEVIAGraphParameterInfo, ByVal ScenarioIndex As Integer, ByVal YAxisNum As Integer, ByVal AddScenarioText As Boolean) As List(Of RENVEVIASeries)
        Dim Result As List(Of RENVEVIASeries)

        Select Case Instruction.GraphType
            Case GraphTypeEnum.TransientPipe
                Result = BuildAllTransientPipeSeriesForScenario(Instruction, ParamInfo, ScenarioIndex, YAxisNum, AddScenarioText)
            Case GraphTypeEnum.TransientJct
                Result = BuildAllTransientJunctionSeriesForScenario(Instruction, ParamInfo, ScenarioIndex, YAxisNum, AddScenarioText)

            Case GraphTypeEnum.Profile
                Dim allSeries As New List(Of RENVEVIASeries)

                For Each flowPathName In Instruction.ProfilePlotFlowPathByGroupName.Keys
                    allSeries.AddRange(BuildAllProfileSeriesForScenario(Instruction, ParamInfo, ScenarioIndex, YAxisNum, AddScenarioText, flowPathName, -1))
                Next

                Result = allSeries
            Case GraphTypeEnum.Forces
                Result = BuildAllForceSeriesForScenario(Instruction, ParamInfo, ScenarioIndex, YAxisNum, AddScenarioText)
            Case GraphTypeEnum.TransientXTS
                Result = BuildAllTransientXTSSeriesForScenario(Instruction, ParamInfo, ScenarioIndex, YAxisNum, AddScenarioText)
        End Select

        Return Result
    End Function
    ''' <summary>
    ''' True only for transient pipe graphs with parameter IDs 3, 15 or 4, and for profile graphs
    ''' with those IDs in an Impulse water hammer transient analysis; every other case returns
    ''' False.
    ''' </summary>
    Private Function CombineAxes(ByVal Instruction As RENVEVIAGraphInstruction_Standard, ByVal Param As RENVEVIAGraphParameterInfo) As Boolean
        If Instruction.GraphType = GraphTypeEnum.TransientPipe AndAlso (Param.ParameterID = 3 Or Param.ParameterID = 15 Or Param.ParameterID = 4) Then
            Return True
        End If

        If Instruction.GraphType = GraphTypeEnum.Profile Then
            ' The empty Fathom / Impulse steady branch makes those profile cases fall through to
            ' False.
            If GetAppNumber("") = appNumbers.appNumberFathom Or (GetAppNumber("") = appNumbers.appNumberImpulse And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady) Then
            ElseIf (GetAppNumber("") = appNumbers.appNumberImpulse And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
                If (Param.ParameterID = 3 Or Param.ParameterID = 15 Or Param.ParameterID = 4) Then
                    Return True
                End If
            End If

        End If

        Return False
    End Function
    ''' <summary>
    ''' Builds one horizontal series per distinct design alert found on the graphed pipes or
    ''' junctions. Each series repeats the converted alert value once for every X value.
    ''' </summary>
    Public Function BuildAllDesignAlertSeriesForParam(ByVal Instruction As RENVEVIAGraphInstruction_Standard, ByVal ParamInfo As RENVEVIAGraphParameterInfo, ByVal XValues As List(Of Single), ByVal YAxisNum As Integer, Optional ByVal GroupName As String = "") As List(Of RENVEVIASeries)
        Dim Result As New List(Of RENVEVIASeries)

        Dim isJunction As Boolean = (Instruction.GraphType = GraphTypeEnum.TransientJct)
        Dim isXTS As Boolean = (Instruction.GraphType = GraphTypeEnum.TransientXTS)
        ' For XTS graphs any object type other than the transient pipe is looked up as a junction.
        If isXTS Then
            isJunction = (Instruction.TransientXTSObjType <> ComponentData.objtypesEnum.objtypePipeTransient)
        End If

        Dim offset As Single = 0.0
        Dim conversionFactor As Single = 1.0

        Dim isProfile As Boolean = (Instruction.GraphType = GraphTypeEnum.Profile)
        Dim xConversionFactor As Single
        If isProfile Then
            xConversionFactor = Convert_From_Feet(ParamInfo.XUnits)
        Else
            xConversionFactor = Convert_From_seconds(ParamInfo.XUnits)
        End If

        Dim YUnits As String = ParamInfo.YUnits

        ' In a water hammer analysis the factor and offset come from the junction or pipe routine.
        ' XTS graphs use the object-type routine, and everything else uses the profile routine.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            If isJunction Then
                GetTransientJunctionParameterConversionFactorAndOffset(ParamInfo.ParameterID, conversionFactor, offset, YUnits)
            Else
                GetTransientPipeParameterConversionFactorAndOffset(ParamInfo.ParameterID, conversionFactor, offset, YUnits)
            End If
        ElseIf Instruction.GraphType = GraphTypeEnum.TransientXTS Then
            GetTransientXTSConversionFactorAndOffset(Instruction.TransientXTSObjType, ParamInfo, conversionFactor, offset, YUnits)
        Else
            GetProfileParameterConversionFactorAndOffset(ParamInfo.ParameterID, conversionFactor, offset, YUnits)
        End If

        Dim indices As List(Of Integer)

        ' Profile graphs read indices from the named flow-path group. Otherwise pipes come from
        ' the pipe-station keys and junctions from the instruction's junction list.
        If Instruction.GraphType = GraphTypeEnum.Profile Then
            If Not isJunction Then
                indices = Instruction.ProfilePlotFlowPathByGroupName(GroupName).PipeIndices
            Else
                indices = Instruction.ProfilePlotFlowPathByGroupName(GroupName).JctIndices
            End If
        Else
            If Not isJunction Then
                indices = New List(Of Integer)(Instruction.PipeStationsByIndex.Keys)
            Else
                indices = Instruction.JctIndices
            End If
        End If

        ' Each alert tuple holds the alert name, a max/min flag and the alert value.
        For Each deviceIndex In indices
            Dim desAlerts As List(Of Tuple(Of String, MaxMinEnum, Single))
            If isJunction Then
                desAlerts = JctObj(deviceIndex).GetAllXTSJunctionDesignAlertsMatchingGraphParam(ParamInfo.ParameterID, Instruction.TransientXTSObjType)
            Else
                desAlerts = PipeObj(deviceIndex).GetAllPipeDesignAlertsMatchingGraphParam(CType(ParamInfo.ParameterID, transFilePipeEnum), (Instruction.GraphType <> GraphTypeEnum.TransientXTS))
            End If

            If desAlerts.Count > 0 Then
                Dim Xdata As New List(Of Single)
                For Each da In desAlerts
                    ' Any flag other than MaxFlag is labelled " (Min)". The name with its suffix
                    ' is the key used to skip duplicates across devices and groups.
                    Dim Name As String = da.Item1 & If(da.Item2 <> MaxMinEnum.MaxFlag, " (Min)", " (Max)")

                    ' An alert already drawn is skipped, so an alert shared by several pipes,
                    ' groups or linked parameters produces only one line.
                    If DesignAlertNamePlotted.Contains(Name) Then Continue For

                    Xdata.Clear()

                    ' The stored value is mapped into display units; for example, an offset of 10
                    ' and a factor of 0.5 turn a stored 100 into 60.
                    Dim data As Single = offset + (conversionFactor * da.Item3)

                    ' Pressure alerts are converted from psia only when the requested Y units are
                    ' not absolute. Ambient pressure is the system constant or, for varying
                    ' ambient, the value at elevation 0.
                    If IsDAParamPressure(Instruction, isJunction, ParamInfo.ParameterID, Instruction.TransientXTSObjType) Then
                        If Not IsPressAbsolute(ParamInfo.YUnits) Then

                            Dim PAmbient As Single
                            If ComponentData.SystemData.AmbientPressureVariation = GlobalDeclarations.AmbientPressureVariationEnum.ConstantPressure Then
                                PAmbient = ComponentData.SystemData.PAmbientPSIA
                            Else
                                Dim ThisElevation As Single = 0.0!
                                PAmbient = SolveMod.GetPAmbientAt(GlobalDeclarations.PressureAmbientLocationEnum.UseElevation, 0, 0, ThisElevation, 0)
                            End If

                            data = ConvertPressure(data, "psia", ParamInfo.YUnits, PAmbient)
                        End If
                    End If


                    ' One Y value is added per X value, e.g. 50 X points give 50 copies, so the
                    ' series draws as a flat line across the graph.
                    For Each X_Value In XValues
                        Xdata.Add(data)
                    Next

                    ' Profile alerts get " - GroupName" appended and are flagged as design-alert
                    ' series before the name is recorded as plotted.
                    Dim s As New RENVEVIASeries(Name & If(GroupName = "", "", " - " & GroupName), XValues, Xdata, ParamInfo, Instruction.GraphType, YAxisNum)
                    s.IsDesignAlertSeries = True
                    Result.Add(s)
                    DesignAlertNamePlotted.Add(Name)
                Next
            End If

        Next

        Return Result
    End Function
    ''' <summary>
    ''' Determines if the parameter is of Pressure UnitFamily. Currently doesn't include delta pressures.  Used to determine if can convert Design Alert
    ''' </summary>
    Private Function IsDAParamPressure(ByVal Instruction As RENVEVIAGraphInstruction_Standard, ByVal isJct As Boolean,
                                       ByVal ParamID As Integer, ByVal XTSObjType As ComponentData.objtypesEnum) As Boolean
        ' In a water hammer analysis, junction parameters count as pressure by the listed IDs and
        ' pipe parameters when the ID is 1 or 2.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            If isJct Then
                Select Case ParamID
                    Case 4, 59, 60, 62, 63, 69, 70, 71, 72, 82
                        Return True
                    ' A junction ID outside the list falls through to the final Return False.
                    Case Else
                    'Do nothing
                End Select
            Else
                Return (ParamID = 1 Or ParamID = 2)
            End If
        Else
            ' For XTS graphs the answer comes from the output parameter table for the object type,
            ' and the parameter counts as pressure when its UnitType is 6.
            If Instruction.GraphType = GraphTypeEnum.TransientXTS Then
                Dim Param As COutputParam
                Dim ObjType As GlobalDeclarations.TransObjTypeEnum
                Select Case XTSObjType
                    Case ComponentData.objtypesEnum.objtypePipeTransient
                        ObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypePipe
                        Param = ComponentData.PipeTransOutputParams(ParamID)
                    Case ComponentData.objtypesEnum.objtypeJctTransient
                        ObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypeJct
                        Param = ComponentData.JctTransOutputParams(ParamID)
                    Case ComponentData.objtypesEnum.objtypePumpTransient
                        ObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypePump
                        Param = ComponentData.PumpTransSumOutputParams(ParamID)
                    Case ComponentData.objtypesEnum.objtypeValveTransient
                        ObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypeValve
                        Param = ComponentData.ValveTransSumOutputParams(ParamID)
                    Case ComponentData.objtypesEnum.objtypeHexTransient
                        ObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypeHex
                        Param = ComponentData.HexTransSumOutputParams(ParamID)
                    Case ComponentData.objtypesEnum.objtypeTankTransient
                        ObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypeTank
                        Param = ComponentData.TankTransSumOutputParams(ParamID)
                End Select
                Return (Param.UnitType = 6)
            Else
                ' Outside water hammer and XTS, the profile parameter IDs 11 and 12 are the
                ' pressure ones.
                Return ParamID = 11 Or ParamID = 12
            End If
        End If
        Return False
    End Function


#End Region
#Region "Series Building Functions"


#End Region
End Module
