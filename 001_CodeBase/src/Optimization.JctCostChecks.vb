Option Strict Off
Option Explicit On
Partial Module Optimization

    ''' <summary>
    ''' Attaches cost items to every junction that needs them, then checks that each monetary
    ''' objective cost type is covered. Returns 0 normally and -31 when the user cancels the dialog.
    ''' JctIndexFromRow maps rows 1 to MaxJctIndex to junction indices. When ShowInfoForm is False,
    ''' the missing-cost lines go into IF1's list and from it to the batch run's log; no dialog is
    ''' shown.
    ''' </summary>
    Public Function SetAndCheckJctCosts(ByRef JctIndexFromRow() As Integer, ByRef ShowInfoForm As Boolean) As Integer

        Dim Needed As Integer
        Dim CostCnt As Integer
        Dim HasIt As Boolean
        Dim dbnum As Integer
        Dim JctType As Integer
        Dim cAddCostItem As CCostItem
        Dim CostRefersTo As String
        Dim ObjNum As Integer
        Dim CostDBUsed As String
        Dim Blanks As String
        Dim MissingCostTypes As String
        Dim RowCnt As Integer
        Dim MissingCnt As Integer
        Dim CfgCnt As Integer

        Dim InString As String
        Dim JctIndex As Integer
        Dim CostSettingCounted() As String
        Dim cnt As Integer
        Dim IF1 As InfoForm = New InfoForm

        ' Errors are ignored only in EXE mode with ErrorTrap set. Otherwise they propagate to the
        ' caller.
        If EXE_Mode And ErrorTrap Then
            On Error Resume Next
        End If


        ' An engineering objective needs no monetary costs. It returns before any junction flags
        ' are reset.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
            SetAndCheckJctCosts = 0
            Exit Function
        End If

        cnt = 0

        'Setup the blanks to put in front of costdetaildesc for Information table to make it look nice
        'How many blanks ot use
        Blanks = Space(5)

        ' Durations are set before energy cost items are attached to pumps below.
        For dbnum = 1 To COMPDATA.EnergyCostDatabase.NumberOfCostGroups
            COMPDATA.EnergyCostDatabase(dbnum).SetCostDurationHrs()
        Next
        ' Both flags are cleared for every junction so values from an earlier call do not carry
        ' over.
        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                .CostNeeded = False
                .CostDataAvailable = False
            End With
        Next

        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                ' Every junction with an optimization level above 0 needs costs, whatever its
                ' type.
                If .JctOptimizationLevel > 0 Then
                    Select Case .JctType
                        Case 17
                            .CostNeeded = True
                            'Check for Pump Cost Trap
                            With .JPump
                                Needed = GetPumpListIndex(.PumpListName)
                                If Needed > 0 Then
                                End If
                            End With

                        Case 9
                            .CostNeeded = True
                            Needed = GetCVListIndex(.JControlValve.CVListName)
                            If Needed > 0 Then
                            End If
                        Case Else
                            .CostNeeded = True
                    End Select
                End If
            End With
        Next JctIndex
        ' One fixed energy cost item is built and the same object is added to every type 17
        ' junction below.
        If CostSettings.EnergyCostSource = 1 Then
            'Check to see if fixed energy cost is inserted
            cAddCostItem = Nothing
            'Create the new CostItem
            cAddCostItem = New CCostItem
            With cAddCostItem
                .DataVersion = 1
                .FormatType = 1 '(Viewable)
                .Index = 0
                .CostFileName = "None"
                .CostDBDesc = "Fixed Energy Cost"
                .CostDBIndex = 0
                .RefersToType = 8
                .RefersToName = "None"
                .Name = "None"
                ' CostType and CostPer are looked up from this ID, so they must be set after it.
                .CostID = 10090710
                .CostType = GetObjectiveCostTypeFromID(.CostID)
                .CostPer = GetCostPerFromID(.CostID)
                .UsedByJct = True
                .UsedByPipe = False
                .DependentUnits = CostSettings.EnergyCostPerUnits
                .Dependent2Units = "None"
                ' The entered value is stored in US dollars. For example, a value of 2 with a
                ' conversion factor of 1.5 gives 3. Units never set ("None": no energy cost was
                ' entered) leave it 0.
                If UnitsExist(CostSettings.EnergyCostUnits) Then .CostValue = CostSettings.EnergyCostValue * Convert_To_USDollars(CostSettings.EnergyCostUnits)
                .MaterialName = "None"
                .MaterialSize = "None"
                .MaterialType = "None"
                .TableUsage = 0
                .SizeScaleTable = "None"
                .TimeScaleTable = "None"
                .StartTime = -9999
                .StopTime = -9999
            End With
        End If

        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                If .CostNeeded Then
                    ' Existing items are removed first so repeated calls do not add the same cost
                    ' twice.
                    .RemoveAllCostItems()
                    'Check for fixed costs in data base if ok use; if not see does user want to continue?
                    '    Search thru LoadCostDetail with when objtype matches Pump(take in Junction objtype?)
                    '    then y=ObjNumber
                    '    <ObjRefer> gives what database that Objnumber refers to...makes a string that has n
                    '    <TypeRefer> what type of variable the cost is applied as and  <Expcostdetaildesc> gives the exposed value
                    'Next if Objnum number does not exist then user with NeedCost=true has to do input before getting to objective
                    ' JCTS To consider are pipes, tanks, nozzles, valves, pumps
                    For CostCnt = 1 To COMPDATA.JctCostDatabase.NumberOfCostItems
                        ' A knowledge-base item matches on junction type and on ObjTag equal to
                        ' the junction Number. A user-defined item matches through its
                        ' RefersToName: field 1 names the junction type, and field 2 holds the
                        ' custom name, possibly with a pump config part.
                        If COMPDATA.JctCostDatabase.CostItem(CostCnt).IsKBaseCost Then
                            'It is defined in the Knowledgebase; not a user-defined cost
                            If .JctType = COMPDATA.JctCostDatabase.CostItem(CostCnt).JctType Then
                                If .Number = COMPDATA.JctCostDatabase.CostItem(CostCnt).ObjTag Then
                                    .AddCost(COMPDATA.JctCostDatabase.CostItem(CostCnt), False)
                                    .CostDataAvailable = True
                                End If
                            End If
                        Else
                            'Check to see if this cost database is needed for this component
                            If .IsCostDBUsed(COMPDATA.JctCostDatabase.CostItem(CostCnt).CostDBDesc, False) Then
                                'see if database type is used; if it is add it in
                                CostRefersTo = COMPDATA.JctCostDatabase.CostItem(CostCnt).RefersToName
                                JctType = COMPDATA.GetJctTypeFromName(GetFieldFromReference(1, CostRefersTo, sepTypeEnum.SepTypeComma))

                                CostDBUsed = GetFieldFromReference(2, CostRefersTo, sepTypeEnum.SepTypeComma)


                                ' For multi-config curve pumps, the config part of the reference
                                ' must match the text of one of the pump's configurations. The
                                ' item is added once, on the first match.
                                If .JctType = 17 And .JctType = JctType Then
                                    If .SpecificJunctionType.NumConfigs > 1 And .SpecificJunctionType.PumpType = PumpTypeEnum.PumpTypeCurve Then
                                        Call SplitPumpConfigRefersTo(CostDBUsed, InString)
                                        ' A reference with no config part matches on the custom
                                        ' name alone, so it applies to the pump whatever its
                                        ' configuration.
                                        If Len(InString) > 0 Then
                                            If .CustomName = CostDBUsed Then
                                                For CfgCnt = 1 To .SpecificJunctionType.NumConfigs
                                                    Dim cfg As CPumpConfiguration = .SpecificJunctionType.PumpConfig(CfgCnt)
                                                    Dim cfgstr As String = BuildPumpConfigReferToText(cfg)
                                                    ' The configuration is written back after its text
                                                    ' is built, so the junction keeps whatever the call
                                                    ' leaves in cfg.
                                                    .SpecificJunctionType.PumpConfig(CfgCnt) = cfg
                                                    If InString = cfgstr Then
                                                        .AddCost(COMPDATA.JctCostDatabase.CostItem(CostCnt), False)
                                                        .CostDataAvailable = True
                                                        Exit For
                                                    End If
                                                Next
                                            End If 'If .CustomName = CostDBUsed Then
                                        Else
                                            If .CustomName = CostDBUsed Then
                                                .AddCost(COMPDATA.JctCostDatabase.CostItem(CostCnt), False)
                                                .CostDataAvailable = True
                                            End If 'If .CustomName = CostDBUsed 
                                        End If 'If Len(InString) > 0 Then
                                    Else
                                        If .CustomName = CostDBUsed Then
                                            .AddCost(COMPDATA.JctCostDatabase.CostItem(CostCnt), False)
                                            .CostDataAvailable = True
                                        End If
                                    End If
                                Else
                                    ' Non-pump junctions need both the custom name and the
                                    ' junction type to match.
                                    If .CustomName = CostDBUsed And .JctType = JctType Then
                                        .AddCost(COMPDATA.JctCostDatabase.CostItem(CostCnt), False)
                                        .CostDataAvailable = True
                                    End If
                                End If
                            End If
                        End If
                    Next CostCnt
                    ' Energy costs are attached only to type 17 junctions. Source 0 takes them
                    ' from the energy cost database, matched by RefersToName.
                    If .JctType = 17 Then
                        'Must do this in sequence so that EnergyCostDatabase().MustUseTimeScaleTable() will be set up
                        If CostSettings.EnergyCostSource = 0 Then
                            For CostCnt = 1 To COMPDATA.EnergyCostDatabase.NumberOfCostItems
                                'Add these cost params to the JCT object.
                                If .IsCostDBUsed(COMPDATA.EnergyCostDatabase.CostItem(CostCnt).RefersToName, True) Then
                                    .AddCost(COMPDATA.EnergyCostDatabase.CostItem(CostCnt), False)
                                    .CostDataAvailable = True
                                End If
                            Next CostCnt
                        Else
                            'Add Fixed Cost the Pump object
                            .AddCost(cAddCostItem, False)
                            .CostDataAvailable = True
                        End If
                    End If
                End If
            End With
        Next JctIndex

        'Make sure that costdatabases have been connected for each that is needed.

        For RowCnt = 1 To MaxJctIndex 'JctCount
            ' Junctions are visited in row order so the listing follows the rows.
            JctIndex = JctIndexFromRow(RowCnt)
            ' Only junctions with optimization level 2 or more are checked, and only for a
            ' monetary objective.
            If JctObj(JctIndex).JctOptimizationLevel >= 2 And (CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary) Then
                With JctObj(JctIndex)
                    'See if not inputed "costrefersto" fixed cost data from in-street accessory
                    MissingCostTypes = ""
                    MissingCnt = 0
                    For ObjNum = 1 To CostSettings.NumCostTypes
                        ' A non-pump junction is never reported missing an operation cost.
                        If CostSettings.CostType(ObjNum) = optobjCostTypeEnum.optobjCostTypeOperation And .JctType <> 17 Then
                            'Operating cost is only valid for Pumps
                            '12/16/02 EDS200
                            HasIt = True
                        Else
                            HasIt = False
                            'Search thru cost array until find costtype that matches cost index.
                            For CostCnt = 1 To .NumCostItems
                                If .CostItem(CostCnt).CostType = CostSettings.CostType(ObjNum) Then
                                    If .JctType = 17 And (Not .CostItem(CostCnt).IsKBaseCost) Then
                                        ' With no current config, or a pump type other than 0, any
                                        ' item of the right cost type is enough. Otherwise its
                                        ' config part must be empty or match the current config's
                                        ' text.
                                        If .JPump.CurrentConfig = 0 Or .JPump.PumpType <> 0 Then
                                            'use the only config or if curve, use any config
                                            'With Pump and ObjNum = 2 then insert energy cost refersto data ok
                                            'Like search thru energy cost data to see is objnum of pump is in there.
                                            HasIt = True
                                        Else
                                            CostDBUsed = GetFieldFromReference(2, .CostItem(CostCnt).RefersToName, sepTypeEnum.SepTypeComma)

                                            Call SplitPumpConfigRefersTo(CostDBUsed, InString)
                                            If Len(InString) = 0 Then
                                                HasIt = True
                                            Else
                                                With .JPump
                                                    Dim cfg As CPumpConfiguration = .PumpConfig(.CurrentConfig)
                                                    Dim cfgstr As String = BuildPumpConfigReferToText(cfg)
                                                    .PumpConfig(.CurrentConfig) = cfg
                                                    If InString = cfgstr Then HasIt = True
                                                End With
                                            End If
                                        End If
                                    ElseIf .CostItem(CostCnt).IsKBaseCost Then
                                        ' A knowledge-base item counts only if it belongs to this
                                        ' junction index, has RefersToType 1 and has the same
                                        ' junction type.
                                        If .CostItem(CostCnt).KBaseObjIndex = JctIndex And .CostItem(CostCnt).RefersToType = 1 Then
                                            If .CostItem(CostCnt).JctType = .JctType Then HasIt = True
                                        End If
                                    Else
                                        HasIt = True
                                    End If
                                    ' HasIt starts False for each cost type, so the first match
                                    ' ends the search for that type.
                                    If HasIt Then Exit For
                                End If
                            Next CostCnt
                        End If
                        If Not HasIt Then
                            ' This builds a comma-separated list, for example "Material,
                            ' Installation".
                            If MissingCnt > 0 Then
                                MissingCostTypes = MissingCostTypes & ", "
                            End If
                            MissingCostTypes = MissingCostTypes & GetObjectiveCostTypeName(CostSettings.CostType(ObjNum), False)
                            MissingCnt = MissingCnt + 1
                        End If
                    Next ObjNum
                    ' This result replaces the CostDataAvailable value set while attaching costs.
                    ' Junctions not checked here keep the earlier value.
                    If MissingCnt > 0 Then
                        cnt = cnt + 1
                        ' The list is filled from index 1, and element 0 is never used.
                        ReDim Preserve CostSettingCounted(cnt)
                        CostSettingCounted(cnt) = .NumberAndName(True, 1, False) & " - " & MissingCostTypes
                        .CostDataAvailable = False
                    Else
                        .CostDataAvailable = True
                    End If
                End With
            End If
        Next RowCnt

        ' If none of the three modes applies, the junction lines are shown without a header.
        If cnt > 0 Then
            If IsAutomatedSizingUsedAny() Then
                ' This is used only when at least one scenario has automated sizing
                'Shift down exisiting array to make room in the front
                Const OffSet As Integer = 13
                ' Entries are moved from the end backwards so none is overwritten before it is
                ' copied. For example, with cnt = 2 and OffSet = 13, entries 1 and 2 move to 14
                ' and 15, the header fills 1 to 13, and cnt becomes 15.
                ReDim Preserve CostSettingCounted(cnt + OffSet)
                For dbnum = cnt To 1 Step -1
                    CostSettingCounted(dbnum + OffSet) = CostSettingCounted(dbnum)
                Next
                cnt = cnt + OffSet
                CostSettingCounted(1) = "These junctions do not have a cost defined for one or more of the parts of the objective"
                CostSettingCounted(2) = "(e.g. Material, Installation, etc.). Costs are defined in one or more Cost Databases "
                CostSettingCounted(3) = "which are then connected to the model using the Database Manager."
                CostSettingCounted(4) = ""
                CostSettingCounted(5) = "Energy Costs are defined in one of two ways:"
                CostSettingCounted(6) = "     1) Created using the Energy Cost Database and then connected to the model using the"
                CostSettingCounted(7) = "              Database Manager."
                CostSettingCounted(8) = "     2) Specified as a fixed cost in the Cost Settings Window."
                CostSettingCounted(9) = ""
                CostSettingCounted(10) = "If a database name is listed for a junction, that database is not connected or may have been"
                CostSettingCounted(11) = "renamed. Please select a new cost database on the Cost tab in the junction's Properties Window."
                CostSettingCounted(12) = "".PadRight(160, ("-"c))
                CostSettingCounted(13) = " "
            ElseIf FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                ' This is used when there's at least one scenario with energy cost and pump clean cost, but no scenario with automated sizing
                'Shift down exisiting array to make room in the front
                Const OffSet As Integer = 13
                ReDim Preserve CostSettingCounted(cnt + OffSet)
                For dbnum = cnt To 1 Step -1
                    CostSettingCounted(dbnum + OffSet) = CostSettingCounted(dbnum)
                Next
                cnt = cnt + OffSet
                CostSettingCounted(1) = "These junctions do not have a cost defined for one or more of the parts selected in the"
                CostSettingCounted(2) = "Cost Settings (e.g. Material, Installation, etc.). Costs are defined in one or more Cost Databases"
                CostSettingCounted(3) = "which are then connected to the model using the Database Manager."
                CostSettingCounted(4) = ""
                CostSettingCounted(5) = "Energy Costs are defined in one of two ways:"
                CostSettingCounted(6) = "     1) Created using the Energy Cost Database and then connected to the model using the"
                CostSettingCounted(7) = "              Database Manager."
                CostSettingCounted(8) = "     2) Specified as a fixed cost in the Cost Settings Window."
                CostSettingCounted(9) = ""
                CostSettingCounted(10) = "If a database name is listed for a junction, that database is not connected or may have been"
                CostSettingCounted(11) = "renamed. Please select a new cost database on the Cost tab in the junction's Properties Window."
                CostSettingCounted(12) = "".PadRight(160, ("-"c))
                CostSettingCounted(13) = " "
            ElseIf FORMMDI.costcalcMode = costcalcmodeEnum.costcalcPumpEnergy Then
                ' This is used when there's at least one scenario with only pump energy cost, but no scenario with automated sizing or pump clean cost
                'Shift down exisiting array to make room in the front
                Const OffSet As Integer = 9
                ReDim Preserve CostSettingCounted(cnt + OffSet)
                For dbnum = cnt To 1 Step -1
                    CostSettingCounted(dbnum + OffSet) = CostSettingCounted(dbnum)
                Next
                cnt = cnt + OffSet
                CostSettingCounted(1) = "These junctions do not have an energy cost defined. Energy Costs are defined in one of two ways:"
                CostSettingCounted(2) = "     1) Created using the Energy Cost Database and then connected to the model using the"
                CostSettingCounted(3) = "              Database Manager."
                CostSettingCounted(4) = "     2) Specified as a fixed cost in the Cost Settings Window."
                CostSettingCounted(5) = " "
                CostSettingCounted(6) = "If a database name is listed for a junction, that database is not connected or may have been"
                CostSettingCounted(7) = "renamed. Please select a new cost database on the Cost tab in the junction's Properties Window."
                CostSettingCounted(8) = "".PadRight(160, ("-"c))
                CostSettingCounted(9) = " "
            End If
            ' If the user cancels, the function exits at once with -31 and the rest of the
            ' function is skipped.
            If ShowInfoForm Then
                With IF1
                    ' Help topic 511 is used only when no topic has been set.
                    If .HelpTopic = 0 Then .HelpTopic = 511
                    .Text = "Insufficient Junction Cost Data"
                    .LBL_Header.Text = "The following junction names do not have the required cost data:"
                    .LBL_Question.Text = "Do you want to continue without costs for these items?"
                    .ShowOKCancelWithArray(CostSettingCounted, cnt, True)
                    IF1.ShowDialog()

                    If .Cancelled Then
                        IF1.Dispose()
                        SetAndCheckJctCosts = -31
                        Exit Function
                    End If
                    IF1.Dispose()
                End With
            Else
                With IF1
                    ' Three blank lines separate these lines from earlier content, but only when
                    ' the list already has items.
                    If .LST_Info.Items.Count > 0 Then
                        'make sure spaces in front of header material is in last line
                        For dbnum = 1 To 3
                            .LST_Info.AFTListAdd("")
                        Next dbnum
                    End If
                    For dbnum = 1 To cnt
                        .LST_Info.AFTListAdd(CostSettingCounted(dbnum))
                    Next dbnum
                    ' No dialog is shown (a batch run), so the lines go to the batch run's log.
                    .LBL_Header.Text = "The following junction names do not have the required cost data:"
                    .PrintFormToBatchLog()
                End With
            End If
        End If

        cAddCostItem = Nothing

        SetAndCheckJctCosts = 0

    End Function

    ''' <summary>
    ''' Values other than the three cases return Nothing.
    ''' </summary>
    Public Function GetTableUsageText(ByRef Index As tableUsageEnum) As String
        Select Case Index
            Case tableUsageEnum.tableUsageNone
                Return "(None)"
            Case tableUsageEnum.tableUsageMultiplier
                Return "Table of Multipliers"
            Case tableUsageEnum.tableUsageCost
                Return "Table of Costs"
        End Select
    End Function

    Public Function GetTableUsageFromText(ByRef InString As String) As tableUsageEnum
        Dim Cnt As tableUsageEnum
        Dim strTest As String

        ' Returns -1 when no text matches exactly. The comparison is case-sensitive.
        GetTableUsageFromText = -1
        ' Each enum value from tableUsageNone up to 2 is tried in turn, so the texts must stay
        ' unique for the reverse lookup to work.
        For Cnt = tableUsageEnum.tableUsageNone To 2
            strTest = GetTableUsageText(Cnt)
            If strTest = InString Then
                GetTableUsageFromText = Cnt
                Exit Function
            End If
        Next Cnt
    End Function
End Module
