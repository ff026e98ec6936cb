Option Strict Off
Option Explicit On

Partial Module Optimization

    ' Various for Optimization

    ''' <summary>
    ''' Loads the data structure Cost with default initialization values.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadCostSettingsDefaults(ByRef LocalUDT As CostInfoType)
        With LocalUDT
            .CostLevel = 0
            .CostDataType = optobjCategoryEnum.optobjCatMonetary
            .NumCostTypes = 0
            .SystemLifeUnits = "None"
            .InflationRate = 0
            .InterestRate = 0
            .RatePerPeriod = "years"
            ' A limit of -1 leaves the initial-cost limit incomplete, so limited sizing stays
            ' disabled until a positive value is entered.
            .MaxInitialCost = -1
            .MaxInitialCostUnits = "None"
            ' ResetEnergyCostInfo replaces the energy price only when the source is 0, so this
            ' default is not overwritten by database values.
            .EnergyCostSource = 1
            .EnergyCostValue = 0
            .EnergyCostUnits = "None"
            .EnergyCostPerUnits = "None"
            .WarnForNoPipeSubCosts = TriState.True
            .UserCostUnits = "None"
        End With
    End Sub

    ''' <summary>
    ''' Resets Energy Cost Value read from a file to global.
    ''' </summary>
    ''' <remarks></remarks>
    Sub ResetEnergyCostInfo()
        Dim FID As Integer, J As Integer, CRDFileName As String
        Dim SaveSectHeader As String, N As Integer, IDX As Integer
        Dim V As Single, EngUnit As String, DatabaseCostUnits As String
        Dim PipeDBIdx As Integer

        If EXE_Mode Then On Error Resume Next
        'Loop through all databases to check if they have an energy cost info. If not,
        'Convert variable rates to ResetEnergyCostValue.
        For PipeDBIdx = NumStaticDatabases + 1 To NumDatabases
            If DatabaseObj(PipeDBIdx).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryCost Then
                If DatabaseObj(PipeDBIdx).DBField(CDatabaseObject.dbFieldTypes.dbFieldEnergyCosts) = CDatabaseObject.dbFieldStatusEnum.dbFieldConnected Then
                    If CostSettings.EnergyCostSource = 0 Then
                        FID = FreeFile()
                        Err.Clear()
                        FileOpen(FID, DatabaseObj(PipeDBIdx).FileName, OpenMode.Input, , OpenShare.Shared)
                        If Err.Number = 0 Then
                            ' IDX -1 marks any failure: the file did not open, the section is
                            ' empty, or the value or per-unit entry is missing. If any of these
                            ' happens, the global settings are left unchanged.
                            IDX = 0 'Initialize the file error counter
                            SaveSectHeader = DatabaseObj(PipeDBIdx).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldEnergyCosts, False)
                            LoadHeadingData(FID, SaveSectHeader, N, False, False)
                            If N > 0 Then
                                GetInputLine("EnergyCostValue", J, SaveSectHeader, CRDFileName)
                                If J > 0 Then
                                    V = CSingle(CDecimalRead(SaveSectHeader), False, False)
                                Else : IDX = -1
                                End If
                                GetInputLine("EnergyCostUnits", J, SaveSectHeader, CRDFileName)
                                If J > 0 Then DatabaseCostUnits = SaveSectHeader Else _
                                    DatabaseCostUnits = ParameterData.PreferredUnits(UnitFamilyEnum.unifamMoney)
                                GetInputLine("EnergyCostPerUnits", J, SaveSectHeader, CRDFileName)
                                If J > 0 Then EngUnit = SaveSectHeader Else IDX = -1
                            Else : IDX = -1
                            End If
                        Else : IDX = -1
                        End If
                        FileClose(FID)
                        'Else no need to reset to global value
                        If IDX <> -1 Then
                            ' Once the source is changed from 0, later databases no longer
                            ' override it while the source stays non-zero.
                            CostSettings.EnergyCostSource = EnergyCostSrcEnum.EnergyCostSrcVariableCost
                            CostSettings.EnergyCostValue = V
                            CostSettings.EnergyCostUnits = DatabaseCostUnits
                            CostSettings.EnergyCostPerUnits = EngUnit
                        End If
                    End If
                    'No need to check again
                    DatabaseObj(PipeDBIdx).DBField(CDatabaseObject.dbFieldTypes.dbFieldEnergyCosts) = CDatabaseObject.dbFieldStatusEnum.dbFieldNotConnected
                End If
            End If
        Next PipeDBIdx
    End Sub

    ''' <summary>
    ''' Sets the optimization control access status to enabled or disabled.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetOptControlStatus()
        If EXE_Mode Then On Error Resume Next
        Dim BadData As Boolean, I As Integer, MaxCostGroupUsed As Boolean
        Dim InitialCostUsed As Boolean

        ' BadData holds the enable state of the menu item. It starts True, and any missing or
        ' invalid setting turns it False.
        BadData = True
        If IsAutomatedSizingUsedAny() Then
            'Now shut off access to the GSC Setup form if the optimization level is zero
            If OptimizationData.OptimizeLevel = optlevelNoOptimization Then
                BadData = True
            Else
                ' A zero category or an empty cost-type list leaves nothing to set up, so access
                ' is disabled.
                If OptimizationData.ObjectiveCategory = 0 Then BadData = False
                If OptimizationData.NumObjectiveCostTypes = 0 Then BadData = False

                'If cost type is purely monetary, require both recurring and initial costs
                MaxCostGroupUsed = False
                ' Maintenance or operation costs are recurring, so they need a system life and,
                ' for variable energy cost, a complete energy price.
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
                    For I = 1 To OptimizationData.NumObjectiveCostTypes
                        If OptimizationData.ObjectiveCostType(I) = optobjCostTypeEnum.optobjCostTypeMaintenance Then _
                            MaxCostGroupUsed = True
                        If OptimizationData.ObjectiveCostType(I) = optobjCostTypeEnum.optobjCostTypeOperation Then _
                            MaxCostGroupUsed = True
                    Next
                End If

                'And shut off access for the initial cost only optimization
                InitialCostUsed = False
                ' InitialCostUsed is set only in the sizing branch. A recurring cost with a limit
                ' then needs a positive MaxInitialCost with units.
                If OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeRecurringCostWithLimit Then InitialCostUsed = True
            End If
        Else
            'Now shut off access to the Cost Setup form if the optimization level is zero
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc Then
                BadData = True
            Else
                If CostSettings.CostLevel = optlevelNoOptimization Then
                    BadData = True
                Else
                    If CostSettings.CostDataType = 0 Then BadData = False
                    If CostSettings.NumCostTypes = 0 Then BadData = False

                    'If cost type is purely monetary, require both recurring and initial costs
                    MaxCostGroupUsed = False
                    If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                        For I = 1 To CostSettings.NumCostTypes
                            If CostSettings.CostType(I) = optobjCostTypeEnum.optobjCostTypeMaintenance Then _
                                MaxCostGroupUsed = True
                            If CostSettings.CostType(I) = optobjCostTypeEnum.optobjCostTypeOperation Then _
                                MaxCostGroupUsed = True
                        Next I
                    End If
                End If
            End If
        End If

        'Check for complete system life and energy cost information if needed
        If MaxCostGroupUsed Then
            If Not UnitsExist(CostSettings.SystemLifeUnits) Then BadData = False
            If CostSettings.SystemLife <= 0 Then BadData = False
            If IsAutomatedSizingUsedAny() Then
                'The required cost and rate per unit variables
                If Not UnitsExist(CostSettings.MaxInitialCostUnits) And _
                    CostSettings.MaxInitialCost > 0 Then BadData = False
            End If
            If CostSettings.EnergyCostSource = EnergyCostSrcEnum.EnergyCostSrcVariableCost Then
                If CostSettings.EnergyCostValue <= 0 Then BadData = False
                If Not UnitsExist(CostSettings.EnergyCostUnits) Then BadData = False
                If Not UnitsExist(CostSettings.EnergyCostPerUnits) Then BadData = False
            End If
        End If

        'Initial cost calculations
        If InitialCostUsed Then
            If Not UnitsExist(CostSettings.MaxInitialCostUnits) Then BadData = False
            If CostSettings.MaxInitialCost <= 0 Then BadData = False
            If IsAutomatedSizingUsedAny() Then
                'The required cost and rate per unit variables
                If Not UnitsExist(CostSettings.MaxInitialCostUnits) And _
                    CostSettings.MaxInitialCost > 0 Then BadData = False
            End If
        End If

        'Set accessibility for basic Edit form items
        If IsAutomatedSizingUsedAny() Then
            ' Sizing and cost-only modes each control their own menu item.
            FORMMDI(4) = BadData
        Else
            FORMMDI(6) = BadData
        End If
    End Sub

    ''' <summary>
    ''' Check consistency between cost report and cost setup.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckCostReportConsistency()
        '  Change the cost report contents only if there is no cost report information
        '  and the cost setup has changed.
        If CostSettings.CostLevel = optlevelNoOptimization Then Exit Sub

        Dim I As Integer, J As Integer, UseDefault As Boolean, CurrentCategory As Integer
        Dim CArray(NumCostRptParams) As Integer
        Dim n As Integer

        ' A category of 0 or less is treated as 10, the same category number
        ' SetCostReportParamAvailibility handles as a special case.
        If CostSettings.CostDataType > 0 Then
            CurrentCategory = CostSettings.CostDataType
        Else : CurrentCategory = 10
        End If
        UseDefault = False
        n = 0
        For I = 1 To OutputData.NumCostReportParamsUsed
            J = OutputData.DisplayOrderCostReport(I).ParamID
            With CostReportOutputParams(J)
                ' Output group 0 means the parameter belongs to every category. A single parameter
                ' from another category resets the whole report to defaults.
                If .OutputGroup <> CurrentCategory And .OutputGroup <> 0 Then
                    UseDefault = True
                Else
                    n += 1
                    CArray(n) = J
                    If .UsesUnits Then
                        ' Parameters that are kept only have their units corrected when the saved
                        ' units are not in the parameter's family.
                        If Not IsUnitsInFamily(.UnitType, OutputData.DisplayOrderCostReport(I).OutputDisplayUnits) Then
                            OutputData.DisplayOrderCostReport(I).OutputDisplayUnits = GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        End If
                    End If
                End If
            End With
        Next
        If UseDefault Then
            SetCostReportDefault(OutputData, -1, 0)
            Call SetOutputCostUnits(-1, 0)
        End If
    End Sub


    ''' <summary>
    ''' Display the optimization status for junctions with a pump control element.
    ''' </summary>
    ''' <param name="JctType"></param>
    ''' <param name="JctIndexFromRow"></param>
    ''' <remarks></remarks>
    Public Sub DispJctOptOutput(ByRef JctType As Integer, ByRef JctIndexFromRow() As Integer)
    End Sub

    ''' <summary>
    ''' Assigns the optimization calculations to the parameters in output.
    ''' </summary>
    ''' <param name="OptCategory"></param>
    ''' <param name="OptCostType"></param>
    ''' <remarks></remarks>
    Public Sub SetCostReportParamAvailibility(ByVal LocalCostCalcMode As Integer, ByRef OptCategory As Integer, _
                                              ByRef OptCostType As optobjCostTypeEnum)
        Dim JID As Integer, CReportParam As Integer
        If EXE_Mode Then On Error Resume Next

        ' In category 10, -1 hides a parameter. Outside final mode only IDs 15 and 17 among the
        ' grouped parameters stay visible, and parameters that become allowed again are reset from
        ' -1 to 0.
        If OptCategory = 10 Then
            CReportParam = 0
            For JID = 1 To NumCostRptParams
                With CostReportOutputParams(JID)
                    If .OutputGroup <> OptCategory And .OutputGroup > 0 Then
                        .DisplayStatus = -1
                    ElseIf LocalCostCalcMode <> costcalcmodeEnum.costcalcFinal And _
                    .ID <> 15 And .ID <> 17 And _
                    .OutputGroup > 0 Then
                        .DisplayStatus = -1
                    ElseIf .DisplayStatus < 0 And .OutputGroup > 0 Then
                        .DisplayStatus = 0
                    End If
                End With
            Next JID
        Else
            ' For any other cost type, CReportParam stays 0.
            Select Case OptCostType
                Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                    CReportParam = 20
                Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                    CReportParam = 21
                Case optobjCostTypeEnum.optobjCostTypePipeWeight
                    CReportParam = 22
                Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                    CReportParam = 23

            End Select

            For JID = 1 To NumCostRptParams
                With CostReportOutputParams(JID)
                    ' Within a category, only the parameter matching the objective cost type stays
                    ' visible. Parameters from other categories are hidden.
                    If .DisplayStatus >= 0 And .OutputGroup = OptCategory And CReportParam <> .ID Then
                        .DisplayStatus = -1
                    ElseIf CReportParam = .ID And .DisplayStatus < 0 Then
                        .DisplayStatus = 0
                    ElseIf .OutputGroup <> OptCategory And .OutputGroup > 0 Then
                        .DisplayStatus = -1
                    End If
                End With
            Next JID
        End If

        'The total cost from cost setup need the cost in one target array to be displayed.
        Select Case LocalCostCalcMode
            ' Pipe parameter 121 and junction parameter 43 are shown only in final mode.
            Case costcalcmodeEnum.costcalcDoNotCalc
                PipeOutputParams(121).DisplayStatus = -1
                JctOutputParams(43).DisplayStatus = -1
            Case costcalcmodeEnum.costcalcBeforeOptimize
                PipeOutputParams(121).DisplayStatus = -1
                JctOutputParams(43).DisplayStatus = -1
            Case costcalcmodeEnum.costcalcFinal
                PipeOutputParams(121).DisplayStatus = 0
                JctOutputParams(43).DisplayStatus = 0
        End Select

    End Sub

    ''' <summary>
    ''' Reads the optimization objective and parameter data from a GSC file.
    ''' </summary>
    ''' <param name="LocalUDT"></param>
    ''' <param name="FileNum"></param>
    ''' <remarks></remarks>
    Public Sub ReadOptimizationControlFromFile(ByRef LocalUDT As OptimizationInfo, ByRef FileNum As Integer)
        Dim SectHeader As String = "", N As Integer, ItemCount As Integer, I As Integer, IDX As Integer, DotItems As Integer
        Dim Msg As String

        ' If the section header is missing, or is the last line, the routine returns and LocalUDT
        ' is left unchanged.
        Do Until SectHeader = "[Sizing Preferences]" Or EOF(FileNum)
            SectHeader = LineInput(FileNum)
        Loop


        '  First, recover all of the huge number of parameters that are required for
        '  storing the optimization control information.
        If EOF(FileNum) Then Exit Sub
        ' The next line is one comma-separated record: level, strategy, method, DOT count, GA
        ' count, then the DOT values, then the GA values. Example: "2,1,3,2,1,0.5,0.01,100" gives
        ' level 2, strategy 1, method 3, DOT values 0.5 and 0.01, and GA value 100.
        SectHeader = LineInput(FileNum) : SectHeader = Trim(SectHeader) 'Get optimization level
        ' N starts at the first field and is passed to every call, so fields must be read in file
        ' order.
        N = 1
        GetStringData(SectHeader, N, sepTypeEnum.sepcomma, Msg, IDX, True)
        LocalUDT.OptimizeLevel = CInteger(CDecimalRead(Msg), False)
        GetStringData(SectHeader, N, sepTypeEnum.sepcomma, Msg, IDX, True)
        LocalUDT.GeneralStrategy = CInteger(CDecimalRead(Msg), False)
        GetStringData(SectHeader, N, sepTypeEnum.sepcomma, Msg, IDX, True)
        LocalUDT.Method = CInteger(CDecimalRead(Msg), False)

        'Read in the IPARAM values that define the full constraint control
        GetStringData(SectHeader, N, sepTypeEnum.sepcomma, Msg, IDX, True)
        DotItems = CInteger(CDecimalRead(Msg), False)
        GetStringData(SectHeader, N, sepTypeEnum.sepcomma, Msg, IDX, True)
        ItemCount = CInteger(CDecimalRead(Msg), False)

        ' DOTCtrlData and GACtrlData must already hold at least DotItems and ItemCount entries.
        For I = 1 To DotItems
            GetStringData(SectHeader, N, sepTypeEnum.sepcomma, Msg, IDX, True)
            LocalUDT.DOTCtrlData(I).ParamVal = CDbl(CDecimalRead(Msg))
        Next
        For I = 1 To ItemCount
            GetStringData(SectHeader, N, sepTypeEnum.sepcomma, Msg, IDX, True)
            LocalUDT.GACtrlData(I).ParamVal = CDbl(CDecimalRead(Msg))
        Next
    End Sub

    ''' <summary>
    ''' Calculates the total initial costs.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CalcInitalCostOnly() As Double
        'optobjCostMaterial is included in optobjCostInitialTotal
        If EXE_Mode Then On Error Resume Next
        Dim NumCostTypes As Integer = 2
        ' Index 0 is not used. Material and installation cost types make up the initial cost.
        Dim CostTypes(NumCostTypes) As optobjCostTypeEnum

        CostTypes(1) = optobjCostTypeEnum.optobjCostTypeMaterial
        CostTypes(2) = optobjCostTypeEnum.optobjCostTypeInstallation
        ' The result is written into the function's own return value.
        Call CalcAllCosts(NumCostTypes, CostTypes, CalcInitalCostOnly, True, False)

    End Function

    ''' <summary>
    ''' Displays the optimization information in a form.
    ''' </summary>
    ''' <param name="UseCurrentValues"></param>
    ''' <remarks></remarks>
    Public Sub DisplayOptInfo(Optional ByRef UseCurrentValues As Boolean = False)
        Dim A1 As InfoForm, I As Integer

        ' GSC use and runs without automated sizing show nothing.
        If OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then Exit Sub
        'The optimization info and control parameters can only be displayed if the user
        'is using optimization.
        If Not IsAutomatedSizingUsedAny() Then Exit Sub

        A1 = New InfoForm()

        DispGenOptInfo(A1.LST_Info)
        DispGenCostInfo(A1.LST_Info)
        DispDetailedOptInfo(A1.LST_Info)

        If UseCurrentValues Then
            With A1.LST_Info
                .Items.Add("")
                .Items.Add("Current Parameters")
                .Items.Add("")
                ' IPRM and RPRM must hold at least 20 entries when UseCurrentValues is True.
                For I = 1 To 20
                    .Items.Add("IPRM(" & ToSTR(I) & ")=" & ToSTR(IPRM(I)))
                Next
                For I = 1 To 20
                    .Items.Add("RPRM(" & ToSTR(I) & ")=" & ToSTR(RPRM(I)))
                Next
            End With
        End If

        ' The cursor is reset before the modal dialog, so no busy cursor stays on it.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        With A1
            .Text = "Optimization Control Parameters"
            .LBL_Header.Text = "These are the parameters being used in this optimization run:"
            .HelpTopic = 2512
            .ShowData(0, 0, False)
        End With

        A1.ShowDialog()
        A1.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the number of linked pipes
    ''' </summary>
    ''' <param name="PipeNumber"></param>
    ''' <returns>Number of linked pipes</returns>
    ''' <remarks></remarks>
    Public Function NumLinkedPipes(ByRef PipeNumber As Integer, _
        Optional ByRef IgnoreDependentDesignLinks As Boolean = False) As Integer
        Dim PipeindexBasis As Integer, PipeIndex As Integer, TempNum As Integer

        'Find the basis pipeindex
        PipeindexBasis = PipeIndexFromTag(PipeNumber) 'Pipe selected
        TempNum = 0
        ' The basis pipe itself is not counted. Pipes with OptimizeFlag 1 are skipped when
        ' IgnoreDependentDesignLinks is set.
        For PipeIndex = 1 To MaxPipeIndex
            If PipeIndex <> PipeindexBasis Then
                With PipeObj(PipeIndex)
                    If .GetUltimateLinkPipeIndex(False) = PipeindexBasis Then
                        If Not IgnoreDependentDesignLinks Or .OptimizeFlag <> 1 Then _
                            TempNum += 1
                    End If
                End With
            End If
        Next PipeIndex
        Return TempNum
    End Function

    ''' <summary>
    ''' Selects all of the pipes which are in the link group. Sets the selected pipe of the link group
    '''   to be the first pipe. Previous selection of pipes in the link group are removed.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectPipesInLinkGroup()
        Dim PipeIndex As Integer, N As Integer, JD As Integer
        Dim PipeLink(MaxPipeIndex) As Boolean

        If EXE_Mode Then On Error Resume Next
        'Prior to selecting pipes in the link, reduce the total number of selected pipes
        'to the current pipe
        If NumberSelectedPipes = 0 Then Exit Sub
        ' SelectPipeArray keeps the old selection until SetSelectedArrays runs, so the loop below
        ' still walks the pipes that were selected before.
        For PipeIndex = 1 To NumberSelectedPipes
            PipeObj(SelectPipeArray(PipeIndex)).Selected = False
        Next

        'First, set the ultimate link pipe index and then hunt for all pipes
        For N = 1 To NumberSelectedPipes
            Dim tempPipeIndex As Integer
            tempPipeIndex = SelectPipeArray(N)
            If tempPipeIndex > 0 Then
                JD = PipeObj(tempPipeIndex).GetUltimateLinkPipeIndex(True)
                ' A pipe with no link group (JD <= 0) stays deselected.
                If JD > 0 Then
                    For PipeIndex = 1 To MaxPipeIndex
                        If PipeObj(PipeIndex).GetUltimateLinkPipeIndex(True) = JD Then
                            PipeObj(PipeIndex).Selected = True
                        End If
                    Next PipeIndex
                End If
            End If
        Next N
        ' This must come last, so the selection arrays are rebuilt from the final Selected flags.
        SetSelectedArrays()
    End Sub

    ''' <summary>
    ''' Returns an array with a list of the pipes which define the basis pipes in the network.
    ''' </summary>
    ''' <param name="NumBasisPipeFound"></param>
    ''' <param name="BasisPipeIndexes"></param>
    ''' <remarks></remarks>
    Public Sub SetLinkBasisPipes(ByRef NumBasisPipeFound As Integer, ByRef BasisPipeIndexes() As Integer)
        Dim I As Integer

        ReDim PipeTagArray(MaxPipeIndex)
        If EXE_Mode Then On Error Resume Next
        ' A caller passes a negative count to ask for a rebuild. Any count of zero or more means
        ' the list already exists.
        If NumBasisPipeFound >= 0 Then Exit Sub 'Already initialized

        NumBasisPipeFound = 0
        ReDim BasisPipeIndexes(MaxPipeIndex)

        For I = 1 To MaxPipeIndex
            ' A negative LinkData marks a pipe as the basis of a link group.
            If PipeObj(I).LinkData < 0 Then 'Yes, consider this pipe as a basis
                NumBasisPipeFound = NumBasisPipeFound + 1
                BasisPipeIndexes(NumBasisPipeFound) = I
                PipeTagArray(NumBasisPipeFound) = PipeObj(I).Number
            End If
        Next I
        If NumBasisPipeFound > 0 Then
            ReDim Preserve BasisPipeIndexes(NumBasisPipeFound)
            ReDim Preserve PipeTagArray(NumBasisPipeFound)
            ' Basis pipes are sorted by pipe number, and BasisPipeIndexes is reordered with them.
            ' When none are found the arrays keep size MaxPipeIndex and the count is 0.
            Call Sort_Integer_Array_With_IntegerData(PipeTagArray, BasisPipeIndexes, NumBasisPipeFound, False)
        End If
    End Sub

    ''' <summary>
    ''' Adjusts all junctions so that their cost is equivalent to the maximum cost of the group cost.
    ''' </summary>
    ''' <param name="NumCostTypes">Number of cost types to consider as part of the group cost</param>
    ''' <param name="CostTypes"> Array of cost types to consider as part of the group cost</param>
    ''' <param name="TotalCostValue">Total maximum cost value for all groups defined for each cost type</param>
    ''' <param name="IncludeNonOptimized">Include junctions that are not optimized in the calculation</param>
    ''' <remarks>This routine in only called once per cost calculation loop.</remarks>
    Private Sub AdjustGroupCosts(ByRef NumCostTypes As Integer, _
                                 ByRef CostTypes() As optobjCostTypeEnum, ByRef TotalCostValue As Double, _
                                 ByRef IncludeNonOptimized As Boolean)
        ' Runs in two passes over pumps and control valves. Pass 1 finds, for each group and cost
        ' type, the highest cost per pump and the junction that has it. Pass 2 gives every member
        ' that cost, times its own multiplier and pump count. Example: group high 500 per pump,
        ' member with 3 pumps, multiplier 1, old amount 900, so the new amount is 1500 and both
        ' SolverCost and TotalCostValue rise by 600.
        Dim K1 As Integer, JID As Integer, J1 As Integer, outputnumber As Integer, CostValue As Double
        Dim CostMult As Single, NewValue As Double
        Dim HiCostGroupPointer(,) As Integer, HiCostGroupValues(,) As Double, GroupFound() As Boolean
        If EXE_Mode Then On Error Resume Next

        ' Rows are group indexes and columns are positions in CostTypes. GetMaxCostGroupIndex must
        ' return values within 1 to WkspGroups.NumGroups.
        ReDim HiCostGroupValues(WkspGroups.NumGroups, NumCostTypes), HiCostGroupPointer(WkspGroups.NumGroups, NumCostTypes)
        'Will need at most 2 full cycles of calculations
        ReDim GroupFound(WkspGroups.NumGroups)
        For K1 = 1 To 2
            'Determine the cost of the highest cost pump in each group
            For JID = 1 To MaxJctIndex
                With JctObj(JID)
                    If .JctType = ObjTypePump Or .JctType = ObjTypeControlValve Then
                        ' Only junctions at level 3 or above take part, plus cost-report-only
                        ' junctions when IncludeNonOptimized is set.
                        If .JctOptimizationLevel >= 3 Or _
                            (IncludeNonOptimized And .JctOptimizationLevel = optlevelEnum.optlevelCostReportOnly) Then
                            For J1 = 1 To NumCostTypes
                                outputnumber = 0
                                If Not EmptyString(.GetMaxCostGroup(CostTypes(J1))) Then
                                    Select Case .JctType
                                        Case ObjTypePump : outputnumber = .JPump.GetMaxCostGroupIndex(CostTypes(J1))
                                        Case ObjTypeControlValve : outputnumber = .JControlValve.GetMaxCostGroupIndex(CostTypes(J1))
                                        Case Else : outputnumber = 0
                                    End Select
                                    ' The multiplier is needed only in pass 2, after every group
                                    ' high is known.
                                    If K1 = 2 Then CostMult = .GetCostMult(CostTypes(J1)) * Convert_To_Decimal(.CostMultUnits)
                                End If
                                If outputnumber > 0 And K1 = 1 Then
                                    ' Pump costs are compared per pump, so a station with more
                                    ' pumps does not set the group high just by its count.
                                    CostValue = .CostTypeAmount(J1)
                                    If .JctType = ObjTypePump Then
                                        If .JPump.NumPumps <> 0 Then
                                            CostValue = .CostTypeAmount(J1) / Math.Abs(.JPump.NumPumps)
                                        End If
                                    End If

                                    ' The values start at zero, so a group whose costs are all
                                    ' zero or negative is never marked found and keeps no
                                    ' high-cost junction.
                                    If HiCostGroupValues(outputnumber, J1) < CostValue Then
                                        HiCostGroupValues(outputnumber, J1) = CostValue
                                        HiCostGroupPointer(outputnumber, J1) = JID
                                        GroupFound(outputnumber) = True
                                    End If
                                ElseIf outputnumber > 0 And K1 = 2 And .CostTypeAmount(J1) > GetSpecialOutputFlags(0, False) Then
                                    CostValue = .CostTypeAmount(J1)
                                    NewValue = CostMult * HiCostGroupValues(outputnumber, J1)
                                    If .JctType = ObjTypePump Then
                                        If .JPump.NumPumps <> 0 Then
                                            NewValue *= Math.Abs(.JPump.NumPumps)
                                        End If
                                    End If
                                    .CostTypeAmount(J1) = NewValue
                                    'Adjust to do segments
                                    .SolverCost = .SolverCost - CostValue + NewValue
                                    'Adjust the total cost by the group value
                                    TotalCostValue = TotalCostValue - CostValue + NewValue
                                    'Pressure variables will be adjusted in the minimization function call (CalcPressureFunctional).
                                End If
                            Next J1
                        End If
                    End If
                End With
            Next JID
        Next K1
        'Now set the high cost array values
        For outputnumber = 1 To WkspGroups.NumGroups
            If GroupFound(outputnumber) Then
                With WkspGroups(outputnumber)
                    .ResetCostTypeJctIndex(NumCostTypes)
                    For J1 = 1 To NumCostTypes
                        If HiCostGroupPointer(outputnumber, J1) > 0 Then
                            .CostTypeJctIndex(J1) = HiCostGroupPointer(outputnumber, J1)
                        End If
                    Next J1
                End With
            Else
                ' Groups with no qualifying cost are reset to zero cost types, so no stale
                ' junction pointer remains from an earlier loop.
                WkspGroups(outputnumber).ResetCostTypeJctIndex(0)
            End If
        Next outputnumber

    End Sub

    ''' <summary>
    ''' Generates error messages and flags if missing unique data.
    ''' </summary>
    ''' <param name="UniqPipeIndex"></param>
    ''' <param name="NumMSTCostsNotFound"></param>
    ''' <param name="ItemNotFoundString"></param>
    ''' <param name="RefersToType"></param>
    ''' <param name="RefersToName"></param>
    ''' <param name="CheckSizeFeet"></param>
    ''' <remarks></remarks>
    Private Sub CheckUniquePipeCost(ByRef UniqPipeIndex As Integer, ByRef NumMSTCostsNotFound As _
            Integer, ByRef ItemNotFoundString As String, ByRef RefersToType As objtypesEnum, _
            ByRef RefersToName As String, Optional ByRef CheckSizeFeet As Single = 0)

        Dim CheckSizeSI As Single, CurrentItem As Integer, ItemFound As Boolean, J1 As Integer, GTable As Integer
        Dim UPipe As CUniquePipe
        If EXE_Mode And ErrorTrap Then On Error Resume Next
        UPipe = UniquePipeSet(UniqPipeIndex)
        ItemNotFoundString = ""
        NumMSTCostsNotFound = 0
        'Must find all units defined in the cost setup
        For J1 = 1 To CostSettings.NumCostTypes
            'Pipe operational costs need operational param input which are checked
            'somewhere else.
            If CostSettings.CostType(J1) = optobjCostTypeEnum.optobjCostTypeOperation Then
                ItemFound = True
                'If no operational cost for pipe, exit below loop
            ElseIf UniqPipeIndex = 0 Then
                ItemFound = False
                'Find all other units defined in the cost setup
            Else
                ItemFound = False
                For CurrentItem = 1 To UPipe.NumCostItems
                    If UPipe.CostItem(CurrentItem).CostType = CostSettings.CostType(J1) And _
                            UPipe.CostItem(CurrentItem).RefersToType = RefersToType Then
                        Select Case RefersToType
                            Case objtypesEnum.objtypePipe
                                ItemFound = True
                            Case objtypesEnum.objtypeAddLoss
                                If UPipe.CostItem(CurrentItem).RefersToName = RefersToName Then
                                    ' A size of 0, or no scale table, accepts the item. Otherwise
                                    ' the size, converted into the table's X units, must lie
                                    ' within the table's range. An unknown table rejects it.
                                    If CheckSizeFeet = 0 Then
                                        ItemFound = True
                                    ElseIf UPipe.CostItem(CurrentItem).SizeScaleTable = "None" Then
                                        ItemFound = True
                                    Else
                                        GTable = CostScaleDatabase.GetScaleTableIndex(UPipe.CostItem(CurrentItem). _
                                                                                CostFileName, UPipe.CostItem(CurrentItem).SizeScaleTable)
                                        If GTable > 0 Then
                                            CheckSizeSI = Convert_From_Feet(CostScaleDatabase.ScaleTableData(GTable).XUnits) * CheckSizeFeet
                                            If CheckSizeSI >= CostScaleDatabase.ScaleTableData(GTable).GetMinXValue _
                                                    And CheckSizeSI <= CostScaleDatabase.ScaleTableData(GTable). _
                                                            GetMaxXValue Then ItemFound = True
                                        End If
                                    End If
                                End If
                        End Select
                        If ItemFound Then Exit For
                    End If
                Next
            End If
            If Not ItemFound Then
                ' Missing type names are joined with ", ", so two missing types give "A, B" and a
                ' count of 2.
                If NumMSTCostsNotFound > 0 Then ItemNotFoundString = ItemNotFoundString & ", "
                ItemNotFoundString = ItemNotFoundString & GetObjectiveCostTypeName(CostSettings.CostType(J1), False)
                NumMSTCostsNotFound += 1
            End If
        Next J1
    End Sub

    ''' <summary>
    ''' Converts cost units.
    ''' </summary>
    ''' <param name="CostType"></param>
    ''' <param name="CostValue"></param>
    ''' <param name="CostUnits"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConvertEngCostValue(ByRef CostType As optobjCostTypeEnum, ByRef CostValue As Single, _
            ByRef CostUnits As String) As Single
        If EXE_Mode Then On Error Resume Next
        ' Cost types other than these four return 0.
        Select Case CostType
            Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                ConvertEngCostValue = Convert_From_Feet_Cubed(CostUnits) * CostValue
            Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                ConvertEngCostValue = Convert_From_Feet_Squared(CostUnits) * CostValue
            Case optobjCostTypeEnum.optobjCostTypePipeWeight, optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                ConvertEngCostValue = Convert_From_lbm(CostUnits) * CostValue
        End Select
    End Function

End Module
