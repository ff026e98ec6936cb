' Checks an optimization model's setup before a run by making a series of independent passes over
' the global pipe and junction arrays, the cost settings, the component databases and the
' workspace groups. Each check fills its own per-object flag array. When anything is flagged, the
' check appends an explanation and the offending items to one shared InfoForm and adds its own
' power-of-two code to a running total. The caller's row-to-index maps only set the order in which
' flagged items are listed. The total is returned as a bitmask, with zero meaning no problems, and
' the form is shown modally only when problems exist and the caller asks for it.
Option Strict Off
Option Explicit On
Partial Module Optimization

    ''' <summary>
    ''' PipeIndexFromRow and JctIndexFromRow map each display row to an object index, so every
    ''' report lists items in row order. Each must hold a valid index for every row from 1 up to
    ''' MaxPipeIndex or MaxJctIndex, because the report loops read all of those rows. Neither array
    ''' is changed here. With ShowInfoForm False the checks run silently and only the code is
    ''' returned.
    ''' </summary>
    Function CheckModelSetup(ByRef PipeIndexFromRow() As Integer, ByRef JctIndexFromRow() As Integer, ByRef ShowInfoForm As Boolean) As Integer
        Dim Diagnostic As Integer, Cntr As Integer
        Dim PipeIndex As Integer, JctIndex As Integer, LinkPipeIndex As Integer
        Dim PipeRow As Integer, JctRow As Integer
        Dim MatchJct As Integer, NumJcts As Integer
        Dim GrpIndex As Integer, CostGroup As String
        Dim FraEfficiency As Single
        Dim InfoForm As InfoForm
        Dim CostGroupIndex As Integer
        Dim GroupTarget() As Integer
        Dim PipeTypeMatch As Boolean
        Dim NoDependencies As Integer
        Dim OptCostType As optobjCostTypeEnum
        Dim PipeSizeRangeIndex1 As Integer
        Dim JctFlagBehavior() As Integer
        Dim PipeRangeFlagBehavior() As Integer
        Dim ComputeCostForDevicesCalculateCapital As Boolean
        Dim ComputeCostForDevicesCalculateEnergy As Boolean

        ' One form collects the output of every check, and the spacing before each section depends
        ' on how many items it already holds.
        InfoForm = New InfoForm

        ' In EXE_Mode any runtime error is skipped and execution resumes at the next statement, so
        ' a check may finish with partial flags rather than abort. Otherwise errors propagate to
        ' the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The current cursor is kept so it can be put back at the end, whatever the outcome of the
        ' checks.
        Dim SavedCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Codes added: 1 for bad links, 128 for unknown range sets, 2 for missing custom
        ' components, 4 for missing energy data, 8 for dependent pipe lengths, 16 for dependent
        ' junctions, 32 for bad cost group selections and 64 for inconsistent groups. Each code is
        ' added at most once, so bad links plus missing energy data return 1 + 4 = 5.
        Diagnostic = 0


        ' Use "PipeRangeFlagBehavior" to flag pipes with problems checking their optimize flag behavior
        ' PipeRangeFlagBehavior = 0      No Problem
        ' PipeRangeFlagBehavior = 1      Link is not valid in workspace  e.g. Linked to a pipe that is not part of the optimization and is installed
        '                                   or linked to a pipe that does not exist
        ' PipeRangeFlagBehavior = 2      Pipe is sizable, link is set as not installed, but cannot resize the link.
        '                                   Pipes with links to pipes set as not installed cannot change the diameter.
        '                                   If the link is set as not installed, then the diameter of the linking pipe is usually
        '                                   set to the diameter to be used for cost calculations. (This is done to prevent multiple
        '                                   not-installed pipes from being connected in series.
        ' PipeRangeFlagBehavior = 3      Link pipe is set to a diameter that is not optimized for a diameter
        '                                   e.g. if two pipes are linked, they cannot be set to two different (fixed) diameters


        If IsAutomatedSizingUsedAny() Then
            ' The link and range-set checks run only when optimizing, not for other optimization
            ' uses, even when automated sizing is on.
            If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
                ' This is called before any LinkData is read, so the checks below see the links as
                ' this call leaves them.
                ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

                ' ReDim gives a zeroed array from 0 to MaxPipeIndex, with index 0 unused. Each
                ' check re-dimensions the array so that flags from the previous check are cleared.
                ReDim PipeRangeFlagBehavior(MaxPipeIndex)

                ' NoDependencies counts the flagged pipes, but only whether it is above zero is
                ' used.
                NoDependencies = 0
                For PipeIndex = 1 To MaxPipeIndex
                    With PipeObj(PipeIndex)
                        If .IsPipeDiscreteOrDependent Then
                            If .LinkData > 0 Then
                                ' The link chain is followed to its final basis pipe. A value of
                                ' zero or less means the chain does not end at an existing pipe.
                                LinkPipeIndex = .GetUltimateLinkPipeIndex(False)
                                If LinkPipeIndex <= 0 Then
                                    PipeRangeFlagBehavior(PipeIndex) = 1
                                    NoDependencies = NoDependencies + 1
                                ElseIf Not (PipeObj(LinkPipeIndex).LinkData = -1) And .OptimizeFlag = 5 Then
                                    PipeRangeFlagBehavior(PipeIndex) = 2
                                    NoDependencies = NoDependencies + 1
                                ElseIf PipeObj(LinkPipeIndex).OptimizeFlag <> 5 Then
                                    PipeRangeFlagBehavior(PipeIndex) = 3
                                    NoDependencies = NoDependencies + 1
                                ' A range-set mismatch is repaired in place and not reported. The
                                ' pipe takes the basis pipe's range set, and it also takes the
                                ' basis material, size and type only if its own combination is not
                                ' valid in that set.
                                ElseIf .PipeSizeRangeName <> PipeObj(LinkPipeIndex).PipeSizeRangeName Then
                                    .PipeSizeRangeName = PipeObj(LinkPipeIndex).PipeSizeRangeName
                                    If Not MSTInRangeSet(.Material, .Size, .MaterialType, .PipeSizeRangeName) Then
                                        .Material = PipeObj(LinkPipeIndex).Material
                                        .Size = PipeObj(LinkPipeIndex).Size
                                        .MaterialType = PipeObj(LinkPipeIndex).MaterialType
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next PipeIndex
                ' All three flag values share one message, one item list and the single code 1.
                If NoDependencies > 0 Then
                    ' There is a problem with linking diameters
                    With InfoForm
                        ' Three blank lines separate a section from earlier output only when the
                        ' list already has items, so the first reported section starts at the top.
                        If .LST_Info.Items.Count > 0 Then
                            For Cntr = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next Cntr
                        End If
                        ' This help topic is set unconditionally because this is the first section
                        ' that can report. Later sections set theirs only while it is still 0, so
                        ' the topic of the first problem reported wins.
                        .HelpTopic = 2516
                        .LST_Info.AFTListAdd("These pipes are not linked to a valid link basis pipe.")
                        .LST_Info.AFTListAdd("Either the pipe(s) they are linked to no longer exist,")
                        .LST_Info.AFTListAdd("are not set as a Link Basis, or are not currently being")
                        .LST_Info.AFTListAdd("sized. Please choose new link basis pipes.")
                        .LST_Info.AFTListAdd(" ")
                        ' Walking rows rather than indices lists the flagged pipes in display
                        ' order.
                        For PipeRow = 1 To MaxPipeIndex
                            If PipeRangeFlagBehavior(PipeIndexFromRow(PipeRow)) > 0 Then
                                .LST_Info.AFTListAdd(PipeObj(PipeIndexFromRow(PipeRow)).NumberAndName(True, 3, False))
                            End If
                        Next PipeRow
                    End With
                    Diagnostic = Diagnostic + 1
                End If

                ReDim PipeRangeFlagBehavior(MaxPipeIndex)
                NoDependencies = 0
                For PipeIndex = 1 To MaxPipeIndex
                    With PipeObj(PipeIndex)
                        If .IsPipeDiscreteOrDependent Then
                            ' A result of zero means the pipe's range set name matches no known
                            ' range set.
                            PipeSizeRangeIndex1 = GetPipeSizeRangeNumber(.PipeSizeRangeName)
                            If PipeSizeRangeIndex1 = 0 Then
                                PipeRangeFlagBehavior(PipeIndex) = 1
                                NoDependencies = NoDependencies + 1
                            End If
                        End If
                    End With
                Next PipeIndex
                If NoDependencies > 0 Then
                    With InfoForm
                        If .LST_Info.Items.Count > 0 Then
                            For Cntr = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next Cntr
                        End If
                        If .HelpTopic = 0 Then .HelpTopic = 2515
                        .LST_Info.AFTListAdd("These pipes do not have a valid pipe range set name.")
                        .LST_Info.AFTListAdd("The range set may have been renamed. Please choose a")
                        .LST_Info.AFTListAdd("new range set for each pipe.")
                        .LST_Info.AFTListAdd(" ")
                        For PipeRow = 1 To MaxPipeIndex
                            If PipeRangeFlagBehavior(PipeIndexFromRow(PipeRow)) > 0 Then
                                .LST_Info.AFTListAdd(PipeObj(PipeIndexFromRow(PipeRow)).NumberAndName(True, 3, False))
                            End If
                        Next PipeRow
                    End With
                    ' Code 128 is added even though this is the second check, because the codes
                    ' are bit values and do not follow the order of the checks.
                    Diagnostic = Diagnostic + 128
                End If
            End If
        End If

        ' Check for junctions with bad computed cost data
        ReDim JctFlagBehavior(MaxJctIndex)
        NumJcts = 0
        ' This check runs whether or not automated sizing is used. A junction at the
        ' cost-calculating level or above must resolve to a custom component, meaning a non-zero
        ' index, unless it is a K base junction, which is exempt.
        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                If .JctOptimizationLevel >= OptimizationLevelEnum.OptimizeCostModelAndHyd Then
                    If GetCustomCompIndex(.CustomName) = 0 And Not JctObj(JctIndex).IsKBaseJct Then
                        JctFlagBehavior(JctIndex) = 1
                        NumJcts = NumJcts + 1
                    End If
                End If
            End With
        Next JctIndex
        If NumJcts > 0 Then
            With InfoForm
                If .LST_Info.Items.Count > 0 Then
                    For Cntr = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next Cntr
                End If
                If .HelpTopic = 0 Then .HelpTopic = 3007
                .LST_Info.AFTListAdd("These junctions are set to have their cost calculated")
                .LST_Info.AFTListAdd("but are not part of the Custom Component Database.")
                .LST_Info.AFTListAdd("Only items in the Custom Component Database can have")
                .LST_Info.AFTListAdd("costs calculated. Please choose an item from the")
                .LST_Info.AFTListAdd("Custom Component Database or choose Do Not Calculate")
                .LST_Info.AFTListAdd("Costs for each of these junctions.")
                .LST_Info.AFTListAdd(" ")
                For JctRow = 1 To MaxJctIndex
                    If JctFlagBehavior(JctIndexFromRow(JctRow)) > 0 Then
                        .LST_Info.AFTListAdd(JctObj(JctIndexFromRow(JctRow)).NumberAndName(True, 1, False))
                    End If
                Next JctRow
            End With
            ' Code 2.
            Diagnostic = Diagnostic + 2
        End If

        ' The following code is implemented to prevent crashes (ENTERPRISE-308 and ENTERPRISE-331)
        ComputeCostForDevicesCalculateCapital = False
        ' The energy check needs automated sizing and also needs operation to be among the
        ' objective cost types. ComputeCostForDevicesCalculateCapital records only that operation
        ' was found, and the first match ends the search.
        If IsAutomatedSizingUsedAny() Then
            For Cntr = 1 To OptimizationData.NumObjectiveCostTypes
                If OptimizationData.ObjectiveCostType(Cntr) = optobjCostTypeEnum.optobjCostTypeOperation Then
                    ComputeCostForDevicesCalculateCapital = True
                    Exit For
                End If
            Next Cntr

            If ComputeCostForDevicesCalculateCapital Then

                ' Look to see if non-zero energy cost is set up
                If CostSettings.EnergyCostSource = 0 Then
                    ' With energy cost source 0, energy data counts as missing unless at least one
                    ' component database has field 15 connected. The first connected database ends
                    ' the search.
                    ComputeCostForDevicesCalculateEnergy = True
                    For Cntr = 1 To COMPDATA.NumDatabases
                        With COMPDATA.DatabaseObj(Cntr)
                            If .IsDBFieldConnected(15) Then
                                ComputeCostForDevicesCalculateEnergy = False
                                Exit For
                            End If
                        End With
                    Next Cntr
                Else
                    ' With any other source, the data counts as missing if the value is zero or
                    ' negative, or if either unit name is unknown to UnitsExist.
                    ComputeCostForDevicesCalculateEnergy = False

                    If CostSettings.EnergyCostValue <= 0 Then
                        ComputeCostForDevicesCalculateEnergy = True
                    ElseIf Not UnitsExist(CostSettings.EnergyCostUnits) Or Not UnitsExist(CostSettings.EnergyCostPerUnits) Then
                        ComputeCostForDevicesCalculateEnergy = True
                    End If
                End If


                ' Missing energy data is reported only if some pump computes costs. The flag is
                ' reset and set again by the first such pump, so a model with no cost-calculating
                ' pumps passes even without energy data.
                If ComputeCostForDevicesCalculateEnergy Then
                    ComputeCostForDevicesCalculateEnergy = False
                    For JctIndex = 1 To MaxJctIndex
                        With JctObj(JctIndex)
                            If .JctType = JunctionTypeEnum.PUMP And .JctOptimizationLevel >= OptimizationLevelEnum.OptimizeCostModelAndHyd Then
                                ComputeCostForDevicesCalculateEnergy = True
                                Exit For
                            End If
                        End With
                    Next JctIndex
                End If

                If ComputeCostForDevicesCalculateEnergy Then
                    With InfoForm
                        If .LST_Info.Items.Count > 0 Then
                            For Cntr = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next Cntr
                        End If
                        If .HelpTopic = 0 Then .HelpTopic = 3008
                        .LST_Info.AFTListAdd("There is no cost data for energy available. The optimization")
                        .LST_Info.AFTListAdd("costs include operation however, there is no data to calculate")
                        .LST_Info.AFTListAdd("the cost of power of the pumps. Please add energy costs to a")
                        .LST_Info.AFTListAdd("cost database and then select the Energy Cost item for that")
                        .LST_Info.AFTListAdd("database in the Database Manager.")
                        .LST_Info.AFTListAdd(" ")
                    End With
                    ' Code 4.
                    Diagnostic = Diagnostic + 4
                End If
            End If
        End If

        If IsAutomatedSizingUsedAny() Then
            ' The dependent design case checks run only when DependentDesignCase is non-zero. Both
            ' compare each pipe whose OptimizeFlag is 1 with the pipe its LinkData tag names
            ' directly through PipeIndexFromTag, not with the final basis found by the chain walk.
            If OptimizationData.DependentDesignCase <> 0 Then

                ReDim PipeRangeFlagBehavior(MaxPipeIndex)
                NoDependencies = 0
                For PipeIndex = 1 To MaxPipeIndex
                    With PipeObj(PipeIndex)
                        If .OptimizeFlag = 1 And .LinkData > 0 Then
                            LinkPipeIndex = PipeIndexFromTag(.LinkData)
                            If LinkPipeIndex > 0 Then
                                ' Only total length is compared, and the comparison is exact, so
                                ' lengths of 100 and 100.5 flag the dependent pipe.
                                If .LengthTotal <> PipeObj(LinkPipeIndex).LengthTotal Then
                                    NoDependencies = NoDependencies + 1
                                    PipeRangeFlagBehavior(PipeIndex) = 1
                                End If
                            End If
                        End If
                    End With
                Next PipeIndex
                If NoDependencies > 0 Then
                    With InfoForm
                        If .LST_Info.Items.Count > 0 Then
                            For Cntr = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next Cntr
                        End If
                        .LST_Info.AFTListAdd("These pipes are linked as a dependent design case, however,")
                        .LST_Info.AFTListAdd("the pipe to which they are linked does not have the same data.")
                        .LST_Info.AFTListAdd("Please examine the data and ensure the pipes are")
                        .LST_Info.AFTListAdd("the same.")
                        .LST_Info.AFTListAdd(" ")
                        For PipeRow = 1 To MaxPipeIndex
                            If PipeRangeFlagBehavior(PipeIndexFromRow(PipeRow)) > 0 Then
                                .LST_Info.AFTListAdd(PipeObj(PipeIndexFromRow(PipeRow)).NumberAndName(True, 3, False))
                            End If
                        Next PipeRow
                    End With
                    ' Code 8.
                    Diagnostic = Diagnostic + 8
                End If

                ReDim JctFlagBehavior(MaxJctIndex)
                NumJcts = 0
                For PipeIndex = 1 To MaxPipeIndex
                    With PipeObj(PipeIndex)
                        If .OptimizeFlag = 1 And .LinkData > 0 Then
                            LinkPipeIndex = PipeIndexFromTag(.LinkData)
                            If LinkPipeIndex > 0 Then
                                ' The downstream junctions of the linked pair are compared. Flags
                                ' are stored against the dependent pipe's junction only, so the
                                ' matching junction is never listed.
                                JctIndex = JctIndexFromTag(.DownstreamJctLabel)
                                MatchJct = JctIndexFromTag(PipeObj(LinkPipeIndex).DownstreamJctLabel)
                                ' A type mismatch gives flag 1, and the pump and level tests below
                                ' are reached only when the types agree.
                                If JctObj(JctIndex).JctType <> JctObj(MatchJct).JctType Then
                                    NumJcts = NumJcts + 1
                                    JctFlagBehavior(JctIndex) = 1
                                ElseIf JctObj(JctIndex).JctType = JunctionTypeEnum.PUMP Then
                                    If JctObj(JctIndex).JctOptimizationLevel > 0 Then
                                        ' For each side, the usage fraction is the operation cost
                                        ' multiplier times its units converted to a decimal. Sides
                                        ' of 0.6 and 0.5 sum to 1.1 and are flagged, while 0.5 and
                                        ' 0.5 sum to 1.0 and pass, since the test is strictly
                                        ' greater than 1. The test applies only when the dependent
                                        ' pump's optimization level is above zero.
                                        FraEfficiency = JctObj(JctIndex).GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation) *
                                            Convert_To_Decimal(JctObj(JctIndex).CostMultUnits)

                                        FraEfficiency = FraEfficiency +
                                            JctObj(MatchJct).GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation) *
                                            Convert_To_Decimal(JctObj(MatchJct).CostMultUnits)
                                        If FraEfficiency > 1 Then
                                            NumJcts = NumJcts + 1
                                            JctFlagBehavior(JctIndex) = 2
                                        End If
                                    End If
                                Else
                                    ' For matching junction types other than pumps, any
                                    ' optimization level above zero on the dependent junction
                                    ' gives flag 3.
                                    If JctObj(JctIndex).JctOptimizationLevel > 0 Then
                                        NumJcts = NumJcts + 1
                                        JctFlagBehavior(JctIndex) = 3
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next PipeIndex
                ' Several pipes can flag the same downstream junction, so NumJcts may exceed the
                ' number of distinct junctions. Each junction is still listed only once, because
                ' the list walks junction rows.
                If NumJcts > 0 Then
                    With InfoForm
                        If .LST_Info.Items.Count > 0 Then
                            For Cntr = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next Cntr
                        End If
                        .LST_Info.AFTListAdd("These junctions are in a dependent design case, however,")
                        .LST_Info.AFTListAdd("one of the following problems exists: 1) The junction types")
                        .LST_Info.AFTListAdd("are not the same, 2) The usage fraction for pumps is greater")
                        .LST_Info.AFTListAdd("than one, or 3) Cost information is requested for the")
                        .LST_Info.AFTListAdd("junctions in both the Dependent Design Case and the Primary")
                        .LST_Info.AFTListAdd("Design Case.")
                        .LST_Info.AFTListAdd(" ")
                        .LST_Info.AFTListAdd("Please examine the data and correct the problems.")
                        .LST_Info.AFTListAdd(" ")
                        For JctRow = 1 To MaxJctIndex
                            If JctFlagBehavior(JctIndexFromRow(JctRow)) > 0 Then
                                .LST_Info.AFTListAdd(JctObj(JctIndexFromRow(JctRow)).NumberAndName(True, 1, False))
                            End If
                        Next JctRow
                    End With
                    ' Code 16.
                    Diagnostic = Diagnostic + 16
                End If
            End If
        End If

        ' Check for junctions that do not have cost group information selected

        ReDim JctFlagBehavior(MaxJctIndex)
        NumJcts = 0
        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                ' Only pumps and control valves at the solve level or above are checked for
                ' group-based costs.
                If (.JctType = JunctionTypeEnum.PUMP Or .JctType = JunctionTypeEnum.CONTROL_VALVE) _
                        And .JctOptimizationLevel >= OptimizationLevelEnum.OptimizeCostModelAndHydSolve Then
                    ' PipeTypeMatch serves here as the junction's problem flag.
                    PipeTypeMatch = False
                    ' The cost types are tried from material through operation inclusive, and the
                    ' first bad reference ends the loop.
                    For OptCostType = optobjCostTypeEnum.optobjCostTypeMaterial To optobjCostTypeEnum.optobjCostTypeOperation
                        CostGroup = .GetMaxCostGroup(OptCostType)
                        ' An empty group name means this cost type is not group-based, so nothing
                        ' is checked for it.
                        If Not EmptyString(CostGroup) Then
                            Select Case .JctType
                                Case JunctionTypeEnum.PUMP : CostGroupIndex = .JPump.GetMaxCostGroupIndex(OptCostType)
                                Case JunctionTypeEnum.CONTROL_VALVE : CostGroupIndex = .JControlValve.GetMaxCostGroupIndex(OptCostType)
                                Case Else : CostGroupIndex = 0
                            End Select
                            ' A group index of 0 means the name does not resolve to a group.
                            ' Otherwise membership is checked, and a result of 0 from
                            ' GetObjIndexInGroup means the junction is not in the group.
                            If CostGroupIndex = 0 Then
                                PipeTypeMatch = True
                                Exit For
                            Else
                                If COMPDATA.WkspGroups.GetObjIndexInGroup(CostGroupIndex, COMPDATA.objtypesEnum.objtypeJct, .Number, True, True) = 0 Then
                                    PipeTypeMatch = True
                                    Exit For
                                End If
                            End If
                        End If
                    Next OptCostType

                    If PipeTypeMatch Then
                        JctFlagBehavior(JctIndex) = 1
                        NumJcts = NumJcts + 1
                    End If
                End If
            End With
        Next JctIndex

        If NumJcts > 0 Then
            With InfoForm
                If .LST_Info.Items.Count > 0 Then
                    For Cntr = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next Cntr
                End If
                If .HelpTopic = 0 Then .HelpTopic = 3009
                .LST_Info.AFTListAdd("These junctions are set to have their cost calculated")
                .LST_Info.AFTListAdd("based on a group. However, the group specified does not")
                .LST_Info.AFTListAdd("exist or is not valid or the junction is not a member")
                .LST_Info.AFTListAdd("of the group. Please choose a valid group")
                .LST_Info.AFTListAdd("on the Optimization tab of the Properties Window")
                .LST_Info.AFTListAdd("for each of these junctions.")
                .LST_Info.AFTListAdd(" ")
                For JctRow = 1 To MaxJctIndex
                    If JctFlagBehavior(JctIndexFromRow(JctRow)) > 0 Then
                        .LST_Info.AFTListAdd(JctObj(JctIndexFromRow(JctRow)).NumberAndName(True, 1, False))
                    End If
                Next JctRow
            End With
            ' Code 32.
            Diagnostic = Diagnostic + 32
        End If

        ' Check to see if all junctions in each group have the same group specified for cost group dependency
        NumJcts = 0
        ' In GroupTarget, -1 means no mismatch has been found yet and 1 means the group is
        ' inconsistent. A consistent group stays at -1 and is compared again for every later
        ' junction that references it, while a marked group is skipped. NumJcts counts marked
        ' groups, not junctions.
        If COMPDATA.WkspGroups.NumGroups > 0 Then
            ReDim GroupTarget(COMPDATA.WkspGroups.NumGroups)
            For GrpIndex = 1 To COMPDATA.WkspGroups.NumGroups
                GroupTarget(GrpIndex) = -1
            Next GrpIndex
            For JctIndex = 1 To MaxJctIndex
                With JctObj(JctIndex)
                    If (.JctType = JunctionTypeEnum.PUMP Or .JctType = JunctionTypeEnum.CONTROL_VALVE) _
                            And .JctOptimizationLevel >= OptimizationLevelEnum.OptimizeCostModelAndHydSolve Then
                        ' The cost types are walked by hand. Pumps skip maintenance by jumping
                        ' from there to operation, and 0 serves as the stop marker, which relies
                        ' on every cost type value being greater than zero.
                        OptCostType = optobjCostTypeEnum.optobjCostTypeMaterial
                        Do
                            CostGroupIndex = 0
                            Select Case .JctType
                                Case JunctionTypeEnum.PUMP : CostGroupIndex = .JPump.GetMaxCostGroupIndex(OptCostType)
                                Case JunctionTypeEnum.CONTROL_VALVE : CostGroupIndex = .JControlValve.GetMaxCostGroupIndex(OptCostType)
                                Case Else : CostGroupIndex = 0
                            End Select
                            If CostGroupIndex > 0 Then
                                If GroupTarget(CostGroupIndex) = -1 Then
                                    ' The scanned junction's group name is the reference. Every
                                    ' member of the same junction type must name the same group
                                    ' for this cost type, while members of other types and tags
                                    ' that do not resolve are ignored.
                                    CostGroup = .GetMaxCostGroup(OptCostType)
                                    With COMPDATA.WkspGroups(CostGroupIndex)
                                        For GrpIndex = 1 To .NumJcts
                                            MatchJct = JctIndexFromTag(.JctTag(GrpIndex))
                                            If MatchJct > 0 Then
                                                If JctObj(MatchJct).JctType = JctObj(JctIndex).JctType Then
                                                    If JctObj(MatchJct).GetMaxCostGroup(OptCostType) <> CostGroup Then
                                                        GroupTarget(CostGroupIndex) = 1
                                                        NumJcts = NumJcts + 1
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next GrpIndex
                                    End With
                                End If
                            End If
                            ' With Option Strict Off, the integer sum can be assigned back to the
                            ' enum variable without a cast.
                            OptCostType = OptCostType + 1
                            If JctObj(JctIndex).JctType = JunctionTypeEnum.PUMP And OptCostType = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                OptCostType = optobjCostTypeEnum.optobjCostTypeOperation
                            ElseIf OptCostType > optobjCostTypeEnum.optobjCostTypeOperation Then
                                OptCostType = 0
                            End If
                        Loop While OptCostType > 0
                    End If
                End With
            Next JctIndex
        End If

        ' NumJcts can be positive here only when groups exist, so GroupTarget has been allocated
        ' by the time the loop below reads it.
        If NumJcts > 0 Then
            With InfoForm
                If .LST_Info.Items.Count > 0 Then
                    For Cntr = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next Cntr
                End If
                If .HelpTopic = 0 Then .HelpTopic = 3009
                .LST_Info.AFTListAdd("The junctions in these groups do not all specify the")
                .LST_Info.AFTListAdd("same cost group dependency. Please choose the same")
                .LST_Info.AFTListAdd("group on the Optimization tab of the Properties")
                .LST_Info.AFTListAdd("Window for each of the junctions in the group.")
                .LST_Info.AFTListAdd(" ")
                ' This section lists the names of the inconsistent groups rather than individual
                ' junctions.
                For GrpIndex = 1 To COMPDATA.WkspGroups.NumGroups
                    If GroupTarget(GrpIndex) > 0 Then
                        .LST_Info.AFTListAdd(COMPDATA.WkspGroups(GrpIndex).GroupName)
                    End If
                Next GrpIndex
            End With
            ' Code 64.
            Diagnostic = Diagnostic + 64
        End If

        ' The wait cursor is cleared before the modal dialog opens, so it does not stay over the
        ' form while the user reads it.
        If Diagnostic > 0 And ShowInfoForm Then
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            With InfoForm
                .Text = "Model Diagnostics"
                .LBL_Header.Text = "The following problems were found with this model:"
                ' The form is prepared with ShowData before ShowDialog, which blocks until the
                ' user closes it.
                .ShowData(0, 0, True)
            End With
            InfoForm.ShowDialog()
        End If

        ' On a normal return the cursor is restored and the form is disposed, whether or not it
        ' was shown.
        System.Windows.Forms.Cursor.Current = SavedCursor
        InfoForm.Dispose()

        ' Returns the sum of the codes, where zero means every check passed.
        CheckModelSetup = Diagnostic

    End Function

End Module
