Partial Class CScenario


    Public Sub ReadScenarioOptControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef OrigFileAppNum As GlobalMod.appNumbers, _
                                      ByRef OrigFileVer As Single, ByRef ErrLocation As String)
        '==========================================================================================
        'Attempt to read the Optimization data from an Arrow 6.0 scenario file

        'Last updated: 04/24/08 (3.5.2)
        '==========================================================================================
        If EXE_Mode Then On Error Resume Next

        ' In EXE mode, errors are skipped and the end of the sub is always reached. Otherwise an
        ' error propagates with ErrLocation still set, so the caller can report where reading
        ' stopped.
        ErrLocation = "Scenario Sizing Control"

        Dim ObjectivesFound, PrevObjectivesFound As Boolean
        Dim CopyNum, N As Integer
        Dim Label As String

        '**************************************************************************************
        'Read the overall OPTIMIZATION CONTROL/SIZING CONTROL data for the parent network file
        'NOTE: The EnergyCost data is now part of the individual pipe data!
        If ScenarioNum = 1 Then
            'This is the parent file or a pre-5.0 normal file...
            'Search for the appropriate Control heading
            If OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan Then
                Label = "[OPTIMIZATION CONTROL]"
            Else
                Label = "[SIZING CONTROL]"
            End If
            NEWLoadHeadingData(FileNum, Label, mvarNumOptCtrlLines, False, False, True)
            ' Scenario 1 falls back to the per-scenario heading only when the plain heading gave
            ' no lines.
            If mvarNumOptCtrlLines = 0 Then
                'Try the next heading...
                If OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan Then
                    ' The heading takes the form [... -- SCENARIO #n -- name], so it must match
                    ' the scenario number and Name exactly.
                    Label = "[OPTIMIZATION CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                Else
                    Label = "[SIZING CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                End If
                NEWLoadHeadingData(FileNum, Label, mvarNumOptCtrlLines, False, False, True)
            End If
        Else
            'Look for Control for this scenario...
            If OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury Or OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan Then
                Label = "[OPTIMIZATION CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            Else
                Label = "[SIZING CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            End If
            NEWLoadHeadingData(FileNum, Label, mvarNumOptCtrlLines, False, False, True)
        End If

        If mvarNumOptCtrlLines > 0 Then
            ' The arrays are used from index 1, so slot 0 is unused and the upper bound equals the
            ' line count.
            ReDim mvarOptCtrlDataName(mvarNumOptCtrlLines), mvarOptCtrlDataLine(mvarNumOptCtrlLines)
            ReturnLinesStored(mvarOptCtrlDataName, mvarOptCtrlDataLine)
        End If

        ' Only Mercury 5 and Titan 3 files kept cost items inside the control data. Other versions
        ' are left untouched and leave mvarNumCostSettingsLines as it was.
        If (OrigFileAppNum = GlobalMod.appNumbers.appNumberMercury And OrigFileVer = 5) Or _
             (OrigFileAppNum = GlobalMod.appNumbers.appNumberTitan And OrigFileVer = 3) Then
            'The Cost data was a part of the Optimization GC data, not it is away from that...
            'see if cost data is stored in the control, convert over to cost data for this scenario
            'if a scenario was made with the cost data changed. After that, remove it from
            'the control data lines...
            mvarNumCostSettingsLines = 0
            If mvarNumOptCtrlLines > 0 Then
                N = 0
                For CopyNum = 1 To mvarNumOptCtrlLines
                    'figure out which datum to put off, set if it is an array...
                    ObjectivesFound = False
                    PrevObjectivesFound = False

                    ' Names are compared in upper case, so the stored name's case does not matter.
                    Select Case ToUpperAFT(mvarOptCtrlDataName(CopyNum))
                        Case ToUpperAFT("OptimizationLevel")
                            ObjectivesFound = True
                            PrevObjectivesFound = True
                            Label = "CostLevel"
                        Case ToUpperAFT("ObjectiveCategory")
                            ObjectivesFound = True
                            PrevObjectivesFound = True
                            Label = "CostDataType"
                        Case ToUpperAFT("NumberOfObjectiveCostTypes")
                            ObjectivesFound = True
                            PrevObjectivesFound = True
                            Label = "NumberOfCostTypes"
                        Case ToUpperAFT("ObjectiveCostTypes")
                            ObjectivesFound = True
                            PrevObjectivesFound = True
                            Label = "CostTypes"
                        Case ToUpperAFT("SystemLife"), ToUpperAFT("WarnPipeSubCosts"), ToUpperAFT("InterestRate"), _
                             ToUpperAFT("InflationRate"), ToUpperAFT("MaxInitialCost")
                            ObjectivesFound = True
                            PrevObjectivesFound = False
                            N = N + 1
                            Label = mvarOptCtrlDataName(CopyNum)
                    End Select

                    If ObjectivesFound Then
                        mvarNumCostSettingsLines = mvarNumCostSettingsLines + 1
                        ReDim Preserve mvarCostSettingsDataName(mvarNumCostSettingsLines)
                        ReDim Preserve mvarCostSettingsDataLine(mvarNumCostSettingsLines)
                        mvarCostSettingsDataName(mvarNumCostSettingsLines) = Label
                        mvarCostSettingsDataLine(mvarNumCostSettingsLines) = mvarOptCtrlDataLine(CopyNum)
                    End If
                    ' Only the five lines that move wholesale to the cost settings add to N. The
                    ' four renamed objective lines are copied to the cost settings but also kept,
                    ' so they and unmatched lines shift down N places. For example,
                    ' OptimizationLevel, SystemLife, Foo becomes OptimizationLevel, Foo in the
                    ' control data and CostLevel, SystemLife in the cost settings.
                    If N > 0 Then
                        If Not ObjectivesFound Or PrevObjectivesFound Then
                            mvarOptCtrlDataName(CopyNum - N) = mvarOptCtrlDataName(CopyNum)
                            mvarOptCtrlDataLine(CopyNum - N) = mvarOptCtrlDataLine(CopyNum)
                        End If
                    End If
                Next CopyNum
                If N > 0 Then
                    ' The trim removes exactly the N trailing slots left behind by the shift-down.
                    mvarNumOptCtrlLines = mvarNumOptCtrlLines - N
                    ReDim Preserve mvarOptCtrlDataName(mvarNumOptCtrlLines), mvarOptCtrlDataLine(mvarNumOptCtrlLines)
                End If

            End If
        End If

        ErrLocation = ""

    End Sub

    Public Property ScenarioEnthalpyModel() As String
        Get
            '=======================================================================
            'Returns the Enthalpy Model for the specified Scenario Properties
            'Last Updated: 02/01/06
            '=======================================================================
            If EXE_Mode Then On Error Resume Next

            ' A scenario with no first project fluid reports "None" instead of a model name.
            If ScenarioSysProps.ProjectFluid(1) IsNot Nothing Then
                Return FLUID.GetEnthalpyModelText(ScenarioSysProps.EnthalpyModel)
            Else
                Return "None"
            End If
        End Get
        Set(ByVal Value As String)
            'Not used
        End Set
    End Property

    Public Sub SetOptControlSameAsParent(ByRef CopyLevel As Integer)
        '================================================================================
        'Set the Optimization Data using the parent Optimization System Properties
        'CopyLevel is an Integer tells which option to copy...
        '   0 means ALL options should be copied
        '   1 means ONLY the LEVEL should be copied
        '   2 means ONLY the METHOD INFO should be copied [NOTE: only DOT for 3.5]
        '   3 means ONLY the OBJECTIVE Category and number & type of OBJECTIVES should be copied
        '   9 means ONLY the SYSTEM GROUP data should be copied
        'Last updated: 09/05/07
        '================================================================================
        If EXE_Mode Then On Error Resume Next

        Dim k As Integer

        If CopyLevel = 1 Or CopyLevel = 0 Then
            'Copy the LEVEL
            Optimization.OptimizationData.OptimizeLevel = mvarParentOptCtrl.OptimizeLevel
        End If

        If CopyLevel = 2 Or CopyLevel = 0 Then
            'Copy the METHOD data
            Optimization.OptimizationData.GeneralStrategy = mvarParentOptCtrl.GeneralStrategy
            Optimization.OptimizationData.Method = mvarParentOptCtrl.Method
            Optimization.OptimizationData.NumDOTCtrlData = mvarParentOptCtrl.NumDOTCtrlData
            ' Only ParamVal is copied for entries 1 to Num, so the destination arrays must already
            ' hold that many entries.
            For k = 1 To Optimization.OptimizationData.NumDOTCtrlData
                Optimization.OptimizationData.DOTCtrlData(k).ParamVal = mvarParentOptCtrl.DOTCtrlData(k).ParamVal
            Next
            Optimization.OptimizationData.NumGACtrlData = mvarParentOptCtrl.NumGACtrlData
            For k = 1 To Optimization.OptimizationData.NumGACtrlData
                Optimization.OptimizationData.GACtrlData(k).ParamVal = mvarParentOptCtrl.GACtrlData(k).ParamVal
            Next
        End If

        If CopyLevel = 3 Or CopyLevel = 0 Then
            'Copy the OBJECTIVE Info..
            Optimization.OptimizationData.ObjectiveCategory = mvarParentOptCtrl.ObjectiveCategory
            Optimization.OptimizationData.MinMaxFlag = mvarParentOptCtrl.MinMaxFlag
            Optimization.OptimizationData.NumObjectiveCostTypes = mvarParentOptCtrl.NumObjectiveCostTypes
            For k = 1 To Optimization.OptimizationData.NumObjectiveCostTypes
                Optimization.OptimizationData.ObjectiveCostType(k) = mvarParentOptCtrl.ObjectiveCostType(k)
            Next k
            Optimization.OptimizationData.CostSettingType = mvarParentOptCtrl.CostSettingType
        End If

        ' Only a full copy (level 0) carries over DependentDesignCase.
        If CopyLevel = 0 Then
            'Make all jcts dependent in this case...
            Optimization.OptimizationData.DependentDesignCase = mvarParentOptCtrl.DependentDesignCase
        End If

        If CopyLevel = 9 Or CopyLevel = 0 Then
            'Copy the System GROUPING data..
            Optimization.OptimizationData.CommonSizeGroupType = mvarParentOptCtrl.CommonSizeGroupType
            ' The links must be rebuilt after the group type is set, because they depend on it.
            Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1)
        End If
        'Now, call the sub that will set the Cost data if needed...
        SetCostSettingsSameAsParent(CopyLevel)
    End Sub

    Public Sub SetCostSettingsSameAsParent(ByRef CopyLevel As Integer)
        '================================================================================
        'Set the Optimization Data using the parent Optimization System Properties
        'CopyLevel is an Integer tells which option to copy...
        '   0 means ALL options should be copied
        '   1 means ONLY the COST LEVEL should be copied
        'Last updated: 09/22/10 (3.8.2)
        '================================================================================
        If EXE_Mode Then On Error Resume Next

        Dim k As Integer

        ' Level 1 copies only the cost level. Levels 3, 4, 5, 6 and 8 each copy one group, and
        ' level 0 copies them all.
        If CopyLevel = 1 Or CopyLevel = 0 Then
            'Copy the COST LEVEL
            Optimization.CostSettings.CostLevel = mvarParentCostSettings.CostLevel
        End If

        If CopyLevel = 3 Or CopyLevel = 0 Then
            'Copy the COST Type
            Optimization.CostSettings.CostDataType = mvarParentCostSettings.CostDataType
            Optimization.CostSettings.NumCostTypes = mvarParentCostSettings.NumCostTypes
            For k = 1 To Optimization.CostSettings.NumCostTypes
                Optimization.CostSettings.CostType(k) = mvarParentCostSettings.CostType(k)
            Next k
        End If

        If CopyLevel = 4 Or CopyLevel = 0 Then
            Optimization.CostSettings.SystemLife = mvarParentCostSettings.SystemLife
            Optimization.CostSettings.SystemLifeUnits = mvarParentCostSettings.SystemLifeUnits
        End If

        If CopyLevel = 5 Or CopyLevel = 0 Then
            Optimization.CostSettings.InterestRate = mvarParentCostSettings.InterestRate
            Optimization.CostSettings.InflationRate = mvarParentCostSettings.InflationRate
            Optimization.CostSettings.RatePerPeriod = mvarParentCostSettings.RatePerPeriod
        End If

        If CopyLevel = 6 Or CopyLevel = 0 Then
            Optimization.CostSettings.MaxInitialCost = mvarParentCostSettings.MaxInitialCost
            Optimization.CostSettings.MaxInitialCostUnits = mvarParentCostSettings.MaxInitialCostUnits
        End If

        If CopyLevel = 8 Or CopyLevel = 0 Then
            Optimization.CostSettings.EnergyCostSource = mvarParentCostSettings.EnergyCostSource
            Optimization.CostSettings.EnergyCostValue = mvarParentCostSettings.EnergyCostValue
            Optimization.CostSettings.EnergyCostUnits = mvarParentCostSettings.EnergyCostUnits
            Optimization.CostSettings.EnergyCostPerUnits = mvarParentCostSettings.EnergyCostPerUnits
        End If

        ' The no-sub-cost warning flag is copied only on a full copy.
        If CopyLevel = 0 Then
            Optimization.CostSettings.WarnForNoPipeSubCosts = mvarParentCostSettings.WarnForNoPipeSubCosts
        End If

    End Sub


    Public Sub SetSysPropsSameAsParent_Arrow(ByVal CopyLevel As Integer)
        '======================================================================================
        'Set the System Properties using the parent System Properties
        'CopyLevel = 0 means ALL data should be copied over...
        '   1 means copy over everything EXCEPT the Starting Data and Includes Data
        '   3 means copy over ONLY the ENVIRONMENTAL data...
        'Last updated: 02/08/07 (3.5)
        '======================================================================================
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        ' Level 2 matches no block here, and level 1 copies everything below except the
        ' environmental data.
        If CopyLevel = 1 Or CopyLevel = 0 Then
            'Set everything except the Starting data and Includes data...
            SystemData.DatabaseSource = mvarParentSysProps.DatabaseSource
            ' The existing fluids are released before the count is overwritten, because this loop
            ' uses the old count.
            For i = 1 To SystemData.NumberOfProjectFluids
                SystemData.ProjectFluid(i) = Nothing
            Next i
            SystemData.NumberOfProjectFluids = mvarParentSysProps.NumberOfProjectFluids
            If SystemData.NumberOfProjectFluids > 0 Then
                ReDim SystemData.ProjectFluid(SystemData.NumberOfProjectFluids)
                For i = 1 To SystemData.NumberOfProjectFluids
                    ' Each slot gets a new CFluid, so the scenario never holds the parent's fluid
                    ' instance.
                    SystemData.ProjectFluid(i) = New CFluid
                    SystemData.ProjectFluid(i).CopyMeFromFluidData(mvarParentSysProps.ProjectFluid(i), False, False)
                Next i
            Else
                ' When the parent has no fluids, one empty CFluid is still allocated, so
                ' ProjectFluid(1) is never Nothing afterwards.
                ReDim SystemData.ProjectFluid(1)
                SystemData.ProjectFluid(1) = New CFluid
            End If
            SystemData.FractionUnitsType = mvarParentSysProps.FractionUnitsType
            SystemData.InterpolationAccuracy = mvarParentSysProps.InterpolationAccuracy
            SystemData.StateModel = mvarParentSysProps.StateModel
            SystemData.EnthalpyModel = mvarParentSysProps.EnthalpyModel
            SystemData.GammaAccuracy = mvarParentSysProps.GammaAccuracy
            SystemData.SonicSpeedAccuracy = mvarParentSysProps.SonicSpeedAccuracy
            SystemData.HeatXferAvailable = mvarParentSysProps.HeatXferAvailable
            SystemData.GammaSource = mvarParentSysProps.GammaSource
            SystemData.GammaUser = mvarParentSysProps.GammaUser
            SystemData.CompressibilityFactorUser = mvarParentSysProps.CompressibilityFactorUser
        End If

        If CopyLevel = 3 Or CopyLevel = 0 Then
            'Set the Environmental data...
            SystemData.AmbientPressure = mvarParentSysProps.AmbientPressure
            SystemData.AmbientPressureUnits = mvarParentSysProps.AmbientPressureUnits
            SystemData.PAmbientPSIA = mvarParentSysProps.PAmbientPSIA
            SystemData.Gravity = mvarParentSysProps.Gravity
            SystemData.ReTransLam = mvarParentSysProps.ReTransLam
            SystemData.ReTransTurb = mvarParentSysProps.ReTransTurb
            SystemData.AccelerationSource = mvarParentSysProps.AccelerationSource
            SystemData.STPTemperature = mvarParentSysProps.STPTemperature
            SystemData.STPTemperatureUnits = mvarParentSysProps.STPTemperatureUnits
            SystemData.STPPressure = mvarParentSysProps.STPPressure
            SystemData.STPPressureUnits = mvarParentSysProps.STPPressureUnits
        End If

    End Sub

    Public Sub ConvertJctsInScenario()
        '==================================================================================
        'Loop through all the jcts in the system and convert the jct data as required...
        'Last updated: 01/23/07
        '==================================================================================
        If EXE_Mode Then On Error Resume Next

        Dim jct, ScenarioArrayIndex As Integer
        Dim ParentJctNum As Integer
        ' Name here is a local that hides the scenario's own Name field.
        Dim TempStr, Name As String
        Dim JctDataChanged As Boolean
        Dim ScenarioJctDataLine As String

        ' The flags are reset so that lines left at 0 after the parent loop can be identified as
        ' jcts with no parent.
        For jct = 1 To NumScenarioJcts
            mvarScenarioJctDone(jct) = 0
        Next jct

        For ParentJctNum = 1 To ScenarioMgr.NumParentJcts
            Call ScenarioMgr.GetParentJctInfo(ParentJctNum, jct, Name)
            'Find the data for this jct...
            ScenarioArrayIndex = FindScenarioArrayIndex(1, jct, 0)
            If ScenarioArrayIndex > 0 Then
                ScenarioJctDataLine = mvarScenarioJctData(ScenarioArrayIndex)

                ' Deleted lines are converted as text only. They are never parsed into a jct
                ' object.
                If Left$(ScenarioJctDataLine, 7) = "DELETED" Then
                    'DO NOT CONVERT the data..
                    Call ScenarioMgr.ConvertJctDataLine(Name, ScenarioJctDataLine, JctDataChanged)
                    If JctDataChanged Then mvarScenarioJctData(ScenarioArrayIndex) = ScenarioJctDataLine
                Else
                    'Convert the existing jct DATA...
                    Call ScenarioMgr.ConvertJctDataLine(Name, ScenarioJctDataLine, JctDataChanged)
                    If JctDataChanged Then
                        ' JctObj(0) serves as a scratch object. Its type must be set from the line
                        ' before parsing, or the fields would be read as the wrong jct type.
                        JctObj(0).InitializeJctType(GetObjJctType(ScenarioJctDataLine))
                        Call JctObj(0).ParseData(ScenarioJctDataLine, False, appNumbers.appNumberCurrent, 0, -1)
                        TempStr = JctObj(0).BuildData(False)
                        ' A line that has a parent jct is stored again wrapped in scenario form
                        ' under the parent's name.
                        mvarScenarioJctData(ScenarioArrayIndex) = ScenarioMgr.BuildJctScenarioData(2, Name, TempStr, "")
                    End If
                End If
                ' The flag array is Integer, so True is stored as -1. Any nonzero value means the
                ' line has been handled.
                mvarScenarioJctDone(ScenarioArrayIndex) = True
            End If
        Next ParentJctNum


        For jct = 1 To NumScenarioJcts
            If mvarScenarioJctDone(jct) = False Then
                'This jct does not have a parent jct so must be deleted due to a
                'jct deleted from the original network (converted to scenario)
                Name = ""
                ScenarioJctDataLine = mvarScenarioJctData(jct)
                Call ScenarioMgr.ConvertJctDataLine(Name, ScenarioJctDataLine, JctDataChanged)
                If JctDataChanged Then
                    'Convert the existing jct DATA...
                    JctObj(0).InitializeJctType(GetObjJctType(ScenarioJctDataLine))
                    Call JctObj(0).ParseData(ScenarioJctDataLine, False, appNumbers.appNumberCurrent, 0, -1)
                    TempStr = JctObj(0).BuildData(False)
                    mvarScenarioJctData(jct) = TempStr

                End If
            End If
        Next jct

    End Sub


    Public Sub WriteScenarioArchiveOptPipeData(ByRef FileNum As Integer)
        '============================================================================================
        'Write out the pipe-specific optimization archive info stored here.
        'This is normally written out in the network file and sent to the optimization...
        'Last updated: 02/12/10 (3.7)
        '============================================================================================
        If EXE_Mode Then On Error Resume Next

        Dim ArchiveSet, i As Integer

        ' The count written is items per archive set, not the total. For example, 3 pipes and 2
        ' sets give 1 count line followed by 6 data lines: pipes 1 to 3 of set 1, then pipes 1 to
        ' 3 of set 2.
        PrintLine(FileNum, "NumberOfArchiveOptPipes= " & ToSTR(mvarNumArchiveOptPipes))
        For ArchiveSet = 1 To mvarNumArchiveSets
            For i = 1 To mvarNumArchiveOptPipes
                PrintLine(FileNum, mvarOptPipeArchiveData(i, ArchiveSet))
            Next i
        Next ArchiveSet

    End Sub

    Public Sub WriteScenarioArchiveOptJctData(ByRef FileNum As Integer)
        '============================================================================================
        'Write out the Jct-specific optimization archive info stored here.
        'This is normally written out in the network file and sent to the optimization...
        'Last updated: 02/12/10 (3.7)
        '============================================================================================
        If EXE_Mode Then On Error Resume Next

        Dim ArchiveSet, i As Integer

        ' The layout follows the pipe writer: one count line, then every jct for each archive set
        ' in turn.
        PrintLine(FileNum, "NumberOfArchiveOptJcts= " & ToSTR(mvarNumArchiveOptJcts))
        For ArchiveSet = 1 To mvarNumArchiveSets
            For i = 1 To mvarNumArchiveOptJcts
                PrintLine(FileNum, mvarOptJctArchiveData(i, ArchiveSet))
            Next i
        Next ArchiveSet

    End Sub

End Class
