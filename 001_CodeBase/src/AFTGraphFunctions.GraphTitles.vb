' Builds chart labels and unit conversions for graphing. GetGraphMainTitleAndAxesTitles picks a
' branch by the instruction's graph type and casts the instruction to the matching subtype. It
' then assembles the title and axis strings from LanguageObj lookups and unit display names. The
' two private conversion routines return a multiplying Factor and an added Offset through ByRef
' arguments. One chooses them by a transient output parameter's UnitType, the other by a profile
' parameter ID, and each writes only the arguments its case needs, so callers must preset both.
' ProfileSeriesRawData carries X and Y lists of Single for profile series work.
Imports DevExpress.XtraCharts
Imports Northwoods.Go

Partial Module RENVEVIAGraphFunctions

    'This is a simple class used just to store Profile Series raw data so the BuildProfileSeries is broken into 2 functions, one which finds data and one which process it
    Private Class ProfileSeriesRawData
        Friend XData As New List(Of Single)
        Friend YData As New List(Of Single)
    End Class

#Region "Get Graph Titles and AxesLabels"
    ''' <summary>
    ''' Picks the output-parameter table for the transient object type, indexed by
    ''' ParamInfo.ParameterID, then derives the conversion from that parameter's UnitType into
    ''' ParamInfo.YUnits. Only the six transient types listed select a table, and OutputParam is
    ''' read right after the Select, so XTSObjType must be one of them.
    ''' </summary>
    Private Sub GetTransientXTSConversionFactorAndOffset(ByVal XTSObjType As ComponentData.objtypesEnum, ByVal ParamInfo As RENVEVIAGraphParameterInfo, ByRef Factor As Single, ByRef Offset As Single, ByVal Units As String)

        Dim dummy As Boolean = False

        Dim TransObjType As GlobalDeclarations.TransObjTypeEnum
        Dim OutputParam As COutputParam

        Select Case XTSObjType
            Case ComponentData.objtypesEnum.objtypePipeTransient
                TransObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypePipe
                OutputParam = ComponentData.PipeTransOutputParams(ParamInfo.ParameterID)
                dummy = True

            Case ComponentData.objtypesEnum.objtypeJctTransient
                TransObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypeJct
                OutputParam = ComponentData.JctTransOutputParams(ParamInfo.ParameterID)

            Case ComponentData.objtypesEnum.objtypePumpTransient
                TransObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypePump
                OutputParam = ComponentData.PumpTransSumOutputParams(ParamInfo.ParameterID)

            Case ComponentData.objtypesEnum.objtypeValveTransient
                TransObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypeValve
                OutputParam = ComponentData.ValveTransSumOutputParams(ParamInfo.ParameterID)

            Case ComponentData.objtypesEnum.objtypeHexTransient
                TransObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypeHex
                OutputParam = ComponentData.HexTransSumOutputParams(ParamInfo.ParameterID)

            Case ComponentData.objtypesEnum.objtypeTankTransient
                TransObjType = GlobalDeclarations.TransObjTypeEnum.TransObjTypeTank
                OutputParam = ComponentData.TankTransSumOutputParams(ParamInfo.ParameterID)

        End Select

        Select Case OutputParam.UnitType
            Case Is < 0   'Raw Numbers - no conversion needed
                ' The single-line If governs both assignments after Then, so a negative unit type
                ' that does use units leaves Factor and Offset as the caller passed them.
                If Not OutputParam.UsesUnits Then Factor = 1 : Offset = 0

            Case 6
                ' Pressure unit type: an absolute target gets the value of 1 psia expressed in
                ' ParamInfo.YUnits as its factor, and any other target gets 1. Offset is not
                ' written in either case.
                If IsPressAbsolute(ParamInfo.YUnits) Then
                    Factor = ConvertPressure(1.0, "psia", ParamInfo.YUnits, -1.0F)
                Else
                    Factor = 1.0
                End If

            Case 7
                ' Temperature is the only unit type here that fills both Factor and Offset.
                GetTemperatureConversionConstants(ParamInfo.YUnits, Factor, Offset)

            Case Else
                ' Any other unit type takes the factor from its unit family's base unit to YUnits
                ' and resets Offset to 0.
                Factor = GetConversionFactor(OutputParam.UnitType, UnitFamily(OutputParam.UnitType).BaseUnit, ParamInfo.YUnits)
                Offset = 0

        End Select

    End Sub
    ''' <summary>
    ''' Keeps the same Factor/Offset contract as the transient version, but keys on profile
    ''' ParameterID, with one Convert_ routine per quantity. IDs not listed, such as 8, 9 or 13,
    ''' write neither output. Only the temperature IDs write Offset, so callers must preset it.
    ''' </summary>
    Private Sub GetProfileParameterConversionFactorAndOffset(ByVal ParameterID As Integer, ByRef Factor As Single, ByRef Offset As Single, ByVal Units As String)
        'This function gets the conversion factor and offset for the specified Profile Parameter based on the specified units
        Select Case ParameterID

            Case 11, 12
                If IsPressAbsolute(Units) Then
                    Factor = ConvertPressure(1.0, "psia", Units, -1.0F)
                Else
                    Factor = 1.0
                End If

            Case 25
                ' ID 25 goes through the delta routine and gets a factor only, whereas the IDs in
                ' the next case also receive an offset.
                Factor = Convert_From_DeltaRankine(Units)

            Case 15, 16, 17, 22, 24
                GetTemperatureConversionConstants(Units, Factor, Offset)

            Case 1
                Factor = Convert_From_Btu_p_hr_ft_R(Units)

            Case 2, 3, 23
                Factor = Convert_From_Btu_p_hr_ft2_R(Units)

            Case 4, 5
                Factor = Convert_From_lbm_ft3(Units)

            Case 6, 7
                Factor = Convert_To_Btu_p_lbm(Units)

            Case 10
                Factor = Convert_from_lbm_s(Units)

            Case 14
                Factor = Convert_From_Btu_p_lbm_R(Units)

            Case 21
                Factor = Convert_From_CFS(Units)

            Case 18, 19
                Factor = Convert_From_FPS(Units)

            Case 20
                Factor = Convert_From_lbm_p_sec_ft(Units)

        End Select

    End Sub

    ''' <summary>
    ''' Returns the tuple (Title, XAxisTitle, YAxisTitle, Y2AxisTitle). Pump-vs-system and slurry
    ''' graphs are cast to RENVEVIAGraphInstruction_PumpvSystem, and every other graph type goes to
    ''' the standard branch. Y2AxisTitle is set only in the standard branch when a parameter has
    ''' linked parameters; otherwise it comes back as Nothing.
    ''' </summary>
    Public Function GetGraphMainTitleAndAxesTitles(ByVal Instruction As RENVEVIAGraphInstruction) As Tuple(Of String, String, String, String)

        'This function returns the Graph Title as well as the Titles for each Axis.

        Dim Title As String = ""
        Dim XAxisTitle As String
        Dim YAxisTitle As String
        Dim Y2AxisTitle As String

        If Instruction.GraphType = GraphTypeEnum.PumpVsSystemCurve Then

            Dim PumpvSystemGraphInstruction As RENVEVIAGraphInstruction_PumpvSystem = DirectCast(Instruction, RENVEVIAGraphInstruction_PumpvSystem)

            Dim PumpTags As String = ""
            Dim PumpTagShowEllipsis As Boolean = False
            Dim FirstPumpTag As Boolean = True

            ' Joins the curve-set tags into a comma list, skipping key 99999999.
            ' PumpTagShowEllipsis turns True once a second tag is added, and later selects the
            ' plural lookup key. Example: keys 99999999, 4, 7 give "4, 7" and plural; keys
            ' 99999999, 4 give "4" and singular.
            For Each PumpCurveSetTag As Integer In PumpvSystemGraphInstruction.PumpCurveSetByTag.Keys
                If PumpCurveSetTag = 99999999 Then Continue For
                If Not FirstPumpTag Then
                    PumpTags = PumpTags & ", "
                    PumpTagShowEllipsis = True
                End If
                PumpTags = PumpTags & PumpCurveSetTag.ToString
                FirstPumpTag = False
            Next

            ' Count includes the skipped 99999999 key, so a set holding that key plus one real tag
            ' has a count of 2 and enters this branch only when the type is Parallel.
            If PumpvSystemGraphInstruction.PumpSysCurveType = RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveTypeEnum.Parallel OrElse PumpvSystemGraphInstruction.PumpCurveSetByTag.Count = 1 Then
                'We are dealing with a single Centrifugal Pump and zero or more parallel Centrifugal pumps.
                'So, we are either drawing the curve for the first pump or the last (if there are parallel centrifugal pumps)
                Dim PumpJctIndex As Integer = JctIndexFromTag(PumpvSystemGraphInstruction.GetFirstCurveSetPumpTag())
                ' The "... Curve vs. " prefix is added only when the first curve-set tag resolves
                ' to a junction index above 0 whose PumpType is 0 or less. Otherwise the title
                ' starts directly with the system-curve text.
                If PumpJctIndex > 0 AndAlso JctObj(PumpJctIndex).JPump.PumpType <= 0 Then
                    'A centrifugal pump is a Shutoff pump
                    Dim sTemp As String = ""
                    ' The app number chooses pump wording for the Fathom app and compressor/fan
                    ' wording for any other app.
                    If GetAppNumber(sTemp) = appNumbers.appNumberFathom Then
                        If PumpvSystemGraphInstruction.PumpSysCurveType = RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveTypeEnum.InterstageBleed Then
                            Title = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Interstage Bleed Pump Curve", "", "", "", "", "", "")
                        Else
                            Title = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pump Curve", "", "", "", "", "", "")
                        End If
                    Else
                        Title = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fan Curve", "", "", "", "", "", "")
                    End If
                    Title = Title & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "", "", "") & " "
                End If
                If GetAppNumber("") = appNumbers.appNumberFathom Then
                    If PumpvSystemGraphInstruction.PumpSysCurveType = RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveTypeEnum.InterstageBleed Then
                        Title = Title & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow", "", "", "", "", "", "")
                        'Add the upstream source and it's compressor if any
                        Dim UpstreamJctTag As Integer
                        ' Takes the first key in the dictionary's enumeration order as the
                        ' upstream junction. With no keys the tag stays 0, and nothing is appended
                        ' unless that tag resolves to an index above 0.
                        For Each UpstreamJctTag In PumpvSystemGraphInstruction.PumpCurveSetByTag.Keys
                            Exit For
                        Next
                        Dim UpstreamJypeIndex As Integer = JctIndexFromTag(UpstreamJctTag)
                        If UpstreamJypeIndex > 0 Then
                            Title = Title & " - " & JctObj(UpstreamJypeIndex).NumberAndName(True, 1, False)
                            ' A positive DownstreamJctForTakeoffCalcs is used as a junction tag,
                            ' and its name follows a slash, giving "Flow -
                            ' <upstream>/<compressor>".
                            If JctObj(UpstreamJypeIndex).JPump.DownstreamJctForTakeoffCalcs > 0 Then
                                Dim CompressorIndex As Integer = JctIndexFromTag(JctObj(UpstreamJypeIndex).JPump.DownstreamJctForTakeoffCalcs)
                                If CompressorIndex > 0 Then
                                    Title = Title & "/" & JctObj(CompressorIndex).NumberAndName(True, 1, False)
                                End If
                            End If
                        End If
                    Else
                        ' PumpTags is handed to the lookup along with the xxxx key text.
                        Title = Title & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve for Pump xxxx", PumpTags, "", "", "", "", "")
                    End If
                Else
                    Title = Title & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve for Compressor/Fan xxxx", PumpTags, "", "", "", "", "")
                End If
            Else
                'Check to see if all the Pumps/Cmpressors are compressors
                Dim NonCompressorFound As Boolean = False
                ' NonCompressorFound turns on for any resolved junction with PumpType above 0.
                ' Tags resolving to index 0 or less are ignored. The composite prefix therefore
                ' appears only when every resolved junction has PumpType 0 or less, the same test
                ' the single-pump branch applies.
                For Each PumpCurveSetTag As Integer In PumpvSystemGraphInstruction.PumpCurveSetByTag.Keys
                    Dim CompIndex As Integer = JctIndexFromTag(PumpCurveSetTag)
                    If CompIndex > 0 AndAlso JctObj(CompIndex).JPump.PumpType > 0 Then
                        'We have a pump here
                        NonCompressorFound = True
                    End If
                Next

                If NonCompressorFound = False Then
                    'This is a composite   COMPRESSOR curve
                    Dim sTemp As String = ""
                    If GetAppNumber(sTemp) = appNumbers.appNumberFathom Then
                        Title = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite Pump Curve", "", "", "", "", "", "")
                    Else
                        Title = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite Compressor/Fan Curve", "", "", "", "", "", "")
                    End If
                    Title = Title & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "", "", "") & " "
                End If
                Title = Title & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "", "", "")
                Dim STemp1 As String = ""
                If GetAppNumber(STemp1) = appNumbers.appNumberFathom Then
                    ' The lookup key itself changes with the plural flag ("Pump xxxx" versus
                    ' "Pumps xxxx"), so the two forms are looked up under separate keys.
                    Title = Title & " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pump" & If(PumpTagShowEllipsis, "s", "") & " xxxx", PumpTags, "", "", "", "", "")
                Else
                    Title = Title & " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fan" & If(PumpTagShowEllipsis, "s", "") & " xxxx", PumpTags, "", "", "", "", "")
                End If
            End If

            ' Each axis title pairs the localized parameter text with the custom display name of
            ' the chosen units in parentheses, e.g. "<flow text> (<flow unit>)". Y2AxisTitle is
            ' left unassigned here.
            XAxisTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, FlowParameterText(PumpvSystemGraphInstruction.FlowType, 0), "", "", "", "", "", "") _
                    & " (" & GetCustomDisplayUnit(GetUnitFamilyIndexFromUnitName(PumpvSystemGraphInstruction.FlowUnits), PumpvSystemGraphInstruction.FlowUnits) & ")"
            YAxisTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PressureParameterText(PumpvSystemGraphInstruction.PressureType, 2, 0, False), "", "", "", "", "", "") _
                    & " (" & GetCustomDisplayUnit(GetUnitFamilyIndexFromUnitName(PumpvSystemGraphInstruction.PressureUnits), PumpvSystemGraphInstruction.PressureUnits) & ")"

        ElseIf Instruction.GraphType = GraphTypeEnum.SlurrySystemCurve Then
            ' Slurry curves reuse the pump-vs-system instruction type but take their axis
            ' parameter names from its Slurry fields.
            Dim SlurryGraphInstruction As RENVEVIAGraphInstruction_PumpvSystem = DirectCast(Instruction, RENVEVIAGraphInstruction_PumpvSystem)

            Title = ""
            ' The "Pump vs. " or "Compressor/Fan vs. " prefix is added only when the pump curve is
            ' shown; otherwise the title is just the system-curve text.
            If SlurryGraphInstruction.SlurryShowPumpCurve Then
                Dim STemp As String = ""
                If GetAppNumber(STemp) = appNumbers.appNumberFathom Then
                    Title = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pump", "", "", "", "", "", "")
                Else
                    Title = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fan", "", "", "", "", "", "")
                End If
                Title = Title & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "", "", "") & " "
            End If

            Title = Title & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "", "", "")

            XAxisTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, SlurryGraphInstruction.SlurryFlowParamName, "", "", "", "", "", "") _
                        & " (" & GetCustomDisplayUnit(GetUnitFamilyIndexFromUnitName(SlurryGraphInstruction.FlowUnits), SlurryGraphInstruction.FlowUnits) & ")"
            YAxisTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, SlurryGraphInstruction.SlurryPressureParamName, "", "", "", "", "", "") _
                        & " (" & GetCustomDisplayUnit(GetUnitFamilyIndexFromUnitName(SlurryGraphInstruction.PressureUnits), SlurryGraphInstruction.PressureUnits) & ")"

        Else
            Dim XAxisParamName As String

            ' Graph types outside these cases leave XAxisParamName as Nothing, which string
            ' concatenation below treats as empty.
            Select Case Instruction.GraphType
                Case GraphTypeEnum.Profile
                    Dim sTemp As String = ""
                    ' Or evaluates both GetAppNumber calls. The Fathom and Arrow apps, and any
                    ' steady analysis, label the profile X axis with "Flow Length"; all other
                    ' cases use the general "Length" text.
                    If ((GetAppNumber(sTemp) = appNumbers.appNumberFathom Or GetAppNumber("") = appNumbers.appNumberArrow) OrElse FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady) Then
                        XAxisParamName = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length", "", "", "", "", "", "")
                    Else
                        XAxisParamName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Length", "", "", "", "", "", "")
                    End If
                    ' Each case also prepares the FORMGraphData scenarios; only the transient
                    ' types pass True as the second argument.
                    FORMGraphData.SetupScenarios(False, False)
                Case GraphTypeEnum.TransientPipe, GraphTypeEnum.TransientJct, GraphTypeEnum.TransientXTS
                    XAxisParamName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "", "", "")
                    FORMGraphData.SetupScenarios(False, True)
                Case GraphTypeEnum.Forces
                    XAxisParamName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "", "", "")
                    FORMGraphData.SetupScenarios(False, False)
            End Select

            ' DirectCast throws InvalidCastException if a graph type reaching this branch is not
            ' an RENVEVIAGraphInstruction_Standard.
            Dim StandardGraphInstruction As RENVEVIAGraphInstruction_Standard = DirectCast(Instruction, RENVEVIAGraphInstruction_Standard)

            ' Each parameter overwrites Title, XAxisTitle and YAxisTitle, so the last parameter in
            ' the list decides them. With no parameters, Title stays empty and the axis titles
            ' stay Nothing.
            For Each axisParam As RENVEVIAGraphParameterInfo In StandardGraphInstruction.Parameters
                Dim TitleTemp As String = axisParam.ParameterName
                'If Graph Type is Forces, the Title is handled here
                If Instruction.GraphType = GraphTypeEnum.Forces Then
                    Title = "" & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Force", "", "", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "", "", "")
                Else
                    If Instruction.GraphType = GraphTypeEnum.Profile Then
                        'If not showing the steady state, show the max and/or min
                        If (axisParam.ShowMin OrElse axisParam.ShowMax) AndAlso Not axisParam.ShowSteadyState Then
                            If axisParam.ShowMin AndAlso axisParam.ShowMax Then
                                TitleTemp = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Maximum", "", "", "", "", "", "") & " / " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Minimum", "", "", "", "", "", "") & " " & axisParam.ParameterName
                            ElseIf axisParam.ShowMax Then
                                TitleTemp = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Maximum", "", "", "", "", "", "") & " " & axisParam.ParameterName
                            ElseIf axisParam.ShowMin Then
                                TitleTemp = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Minimum", "", "", "", "", "", "") & " " & axisParam.ParameterName
                            End If
                        End If
                    End If
                    ' Linked parameter names are appended after commas. Example: ParameterName
                    ' "Pressure", ShowMax only, no steady state, one linked "Velocity", X name
                    ' "Flow Length" gives "Maximum Pressure, Velocity vs. Flow Length" followed by
                    ' ProfilePipeString().
                    For Each LinkedParam As RENVEVIAGraphParameterInfo In axisParam.LinkedParameters
                        TitleTemp = TitleTemp & ", " & LinkedParam.ParameterName
                    Next

                    ' Here " vs. " is a literal rather than a language lookup, unlike the pump and
                    ' slurry titles.
                    Title = TitleTemp & " vs. " & XAxisParamName & StandardGraphInstruction.ProfilePipeString()
                End If

                XAxisTitle = XAxisParamName & " " & AddParen(GetCustomDisplayUnit(axisParam.XUnitFamily, axisParam.XUnits), False)
                ' The Y title uses the bare ParameterName without the Max/Min prefix, and adds the
                ' parenthesized unit only when UnitsExist accepts YUnits.
                YAxisTitle = axisParam.ParameterName & If(Not UnitsExist(axisParam.YUnits), "", " " & AddParen(GetCustomDisplayUnit(axisParam.YUnitFamily, axisParam.YUnits), False))

                ' Each linked parameter overwrites Y2AxisTitle, so only the last one survives.
                For Each axisParam2 As RENVEVIAGraphParameterInfo In axisParam.LinkedParameters
                    Y2AxisTitle = axisParam2.ParameterName & If(Not UnitsExist(axisParam2.YUnits), "", " " & AddParen(GetCustomDisplayUnit(axisParam2.YUnitFamily, axisParam2.YUnits), False))
                Next
            Next
        End If

        Return System.Tuple.Create(Title, XAxisTitle, YAxisTitle, Y2AxisTitle)

    End Function

#End Region

End Module
