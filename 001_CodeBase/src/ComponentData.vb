Option Compare Text

Partial Module ComponentData

    ''' <summary>
    ''' Declared without an instance, so it stays Nothing until assigned.
    ''' </summary>
    Friend ConvertedAlertIDs As Dictionary(Of Integer, List(Of Integer)) 'Used in Import Layer parameters

    Friend MDPref As ModelDataPref = New ModelDataPref()

    Friend SystemData As SystemProperties
    Friend SolutionData As SolutionInfo
    Friend OutputData As OutputStyle
    Friend ParameterData As ParameterSpecs

    Friend WorkspacePref As WorkspaceInfo 'workspace preferences- not substantially tied to the current workspace

    Friend GeneralPref As GeneralPrefDef 'General Inputation Preferences

    Friend GraphParameters As GraphParamSelection = New GraphParamSelection(False)

    Friend SectioningData As SectioningProperties

    Friend TransientControl As TransientControlStyle  'Types that control how transient systems act

    'preferences for new directed guides
    Friend GuideSettings As GuideSettingsStruct

    'PFA: specific structure holding PFA setting data
    Friend PFAParameters As PFAParamsStruct

    'Structure for storing preference settings for the sizing diagram
    Friend SizingPrefs As sizingPreferences

    Friend ATKFMethodUndefined As Boolean

    Friend NumCustomJcts As Integer 'a variable to hold the number of custom junctions defined in XML Style Import
    Friend CustomJctObj() As CustomJct
    Friend NumCustomFluids As Integer
    Friend CustomFluidObj() As Fluid
    Friend NumCustomInsulations As Integer
    Friend CustomInsulationObj() As Insulation

    Friend PipeMaterialList() As PipeMaterial
    Friend NumberOfPipeMaterials As Integer

    '=============================================================================================================================
    'Instored Scenario Handling:
    '=============================================================================================================================
    'Storage structure for the pipe workspace
    Friend PipeTagRegister As TagRegistry
    'Storage structure for the junction workspace
    Friend JctTagRegister As TagRegistry
    'an object that holds all the instored scenarios in this session
    Friend ScenarioMgr As ScenarioManager

    Friend Bookmarks As Bookmark

    Friend WkspGroups As GroupManager
    Friend GroupMasterRegistry As GroupManager

    Friend NumberOfComponentTypes() As Integer '0 indexed array holding count defined components (by pipe #, by junc #, by junc #, by junc #) Svr 4.2: last three of these are JunctionStrict numbers

    '===================================================================================================
    'Output Handling
    '===================================================================================================
    'output parameter arrays
    'Arrays are dimensioned according to the maximum number of output parameters in each category
    Friend PipeOutputParams() As OutputParameter
    Friend JctOutputParams() As OutputParameter
    Friend PipeTransOutputParams() As OutputParameter
    Friend JctTransOutputParams() As OutputParameter
    Friend PumpSumOutputParams() As OutputParameter
    Friend HexSumOutputParams() As OutputParameter
    Friend HexTransSumOutputParams() As OutputParameter
    Friend ValveSumOutputParams() As OutputParameter
    Friend JctTransGraphOutputParams() As OutputParameter
    Friend PumpTransSumOutputParams() As OutputParameter
    Friend ValveTransSumOutputParams() As OutputParameter
    Friend TankSumOutputParams() As OutputParameter
    Friend TankTransSumOutputParams() As OutputParameter
    Friend PipeOptOutputParams() As OutputParameter
    Friend CostReportOutputParams() As OutputParameter
    Friend PipeHTOutputParams() As OutputParameter
    Friend SlurryOutputParams() As OutputParameter
    Friend SlurryTransOutputParams() As OutputParameter
    Friend PipeInternalParams() As OutputParameter
    Friend ForceSumOutputParams() As OutputParameter
    Friend PipeSpecialParams() As OutputParameter
    Friend JctSpecialParams() As OutputParameter

    '=============================================================================================================
    'INSERT/DELETE OPERATIONS

    Friend JctConnectNumberUndoArray() As Integer
    Friend JctDefineUndoArray() As Integer
    Friend PipeDefineUndoArray() As Integer 'feature array for definition-type actions


    'Junction Delta digitized output capability

    'friend variable containing the JctDeltas() Arrays of all pertinent junction changes that must be entered in the Junction Info
    Friend JctDeltas() As JctDeltaType
    Friend NumJctDeltas As Integer 'number of Junction Changes

    'object that manages all add-in loss activities
    Friend AddLossMgr As CAddLossMgr

    'GENERAL DATA/REFERENCE VARIABLES
    Friend NumPipeLossProgramData As Integer 'scalar holding the number of AddLoss types
    Friend AddLossDefs As AddLossType

    'Variable for constant list of myriad databases
    Friend NumDatabases As Integer 'total number of databases (Svr4: includes Static and PumpFunc)
    Friend NumStaticDatabases As Integer 'number of static databases (Svr4: includes Cost database only)
    Friend DatabaseObj() As DatabaseObject 'holds database index and database name

    '=========================================================
    ' Cost Data
    '=========================================================
    'Variable to hold the cost items and costs for each component
    Friend PipeCostDatabase As CostMgr
    Friend JctCostDatabase As CostMgr
    Friend AddLossCostDatabase As CostMgr
    Friend EnergyCostDatabase As CostMgr 'holds the items #, costs, currency , and units

    '=========================================================
    ' CostScale Data
    '=========================================================
    'Variable to hold the scaling values for linear and nonlinear cost increases as materials increase in size or temperature
    Friend CostScaleDatabase As CostMgr

    Friend UniquePipeSet As UniquePipeManager

    Friend RawDataManager As RawDataSetMgr

    '   a scenario. This will prevent a component mod pipe from accessing a non-existant main form pipe and
    '   resulting in an unhandled exception.

    '*****************************************************************************************************************************

    'Annotation Handling-    
    Friend AnnotationMgr As AnnotationMgr_Cls = New AnnotationMgr_Cls
    Friend DesignAlertMgr As DesignAlertMgr_Cls = New DesignAlertMgr_Cls  'Design Alert Handling

    '*****************************************************************************************************************************
    'Elements that define the arrangement of the toolbox on the main form
    '*****************************************************************************************************************************
    Friend ToolboxData(29) As ComponentData.ToolboxInfo

    Public Function CheckModulesForUserDefaultParamGroup(ParamGroup As OutputParamGroupEnum, CurrentAppNum As GlobalDeclarations.appNumbers) As Boolean
        'Checks whether parameter groups are appropriate based on current data modules
        'Used for loading, converting, and merging data from other files

        If (CurrentAppNum = GlobalDeclarations.appNumbers.appNumberFathom Or CurrentAppNum = GlobalDeclarations.appNumbers.appNumberArrow) AndAlso
            Not XTSEnabled Then
            'if transient mode isn't enabled, this parameter is not valid
            Select Case ParamGroup
                ' Slurry transient is not in this list. With transient off, that group is decided
                ' only by the slurry check below.
                Case OutputParamGroupEnum.paramGroupPipeTransient,
                    OutputParamGroupEnum.paramGroupJctTransient,
                    OutputParamGroupEnum.paramGroupPmpTransient,
                    OutputParamGroupEnum.paramGroupValveTransient,
                    OutputParamGroupEnum.paramGroupHexTransient,
                    OutputParamGroupEnum.paramGroupTankTransient
                    Return False
            End Select
        End If
        ' Pipe sizing depends on ANS only for Fathom and Arrow; other apps keep the group.
        If ((CurrentAppNum = GlobalDeclarations.appNumbers.appNumberFathom Or CurrentAppNum = GlobalDeclarations.appNumbers.appNumberArrow) AndAlso
            Not ANSEnabled) Then
            If (ParamGroup = OutputParamGroupEnum.paramGroupPipeSizing) Then
                Return False
            End If
        End If
        ' This slurry check applies to Fathom and Impulse, not to Arrow.
        If ((CurrentAppNum = GlobalDeclarations.appNumbers.appNumberFathom Or CurrentAppNum = GlobalDeclarations.appNumbers.appNumberImpulse) AndAlso
            Not SSLEnabled) Then
            'if slurry is not enabled, this parameter is not valid
            If (ParamGroup = OutputParamGroupEnum.paramGroupSlurry OrElse ParamGroup = OutputParamGroupEnum.paramGroupSlurryTransient) Then
                Return False
            End If
        End If
        ' Unlike the module checks above, this one applies to every app.
        If Not Output_Mod.IsHeatTransferModeled Then
            If ParamGroup = OutputParamGroupEnum.paramGroupPipeHT Then
                Return False
            End If
        End If
        ' Any group not ruled out above, including values no check names, is treated as valid.
        Return True
    End Function

    ''' <summary>
    ''' Returns the module's own array, not a copy, so changing an element through the result
    ''' changes the shared list. An unlisted group gives an empty array rather than Nothing, so
    ''' callers can loop over it. An array that has not been dimensioned still comes back as
    ''' Nothing.
    ''' </summary>
    Friend Function GetOutputParamGroupFromGroupNumber(OutputParamGroup As OutputParamGroupEnum) As OutputParameter()
        Select Case OutputParamGroup
            Case OutputParamGroupEnum.paramGroupPipe
                Return PipeOutputParams
            Case OutputParamGroupEnum.paramGroupPipeTransient
                Return PipeTransOutputParams
            Case OutputParamGroupEnum.paramGroupPipeHT
                Return PipeHTOutputParams
            Case OutputParamGroupEnum.paramGroupPipeSizing
                Return PipeOptOutputParams
            Case OutputParamGroupEnum.paramGroupSlurry
                Return SlurryOutputParams
            Case OutputParamGroupEnum.paramGroupSlurryTransient
                Return SlurryTransOutputParams
            Case OutputParamGroupEnum.paramGroupForces
                Return ForceSumOutputParams
            Case OutputParamGroupEnum.paramGroupJct
                Return JctOutputParams
            Case OutputParamGroupEnum.paramGroupJctTransient
                Return JctTransOutputParams
            Case OutputParamGroupEnum.paramGroupPmpSmry
                Return PumpSumOutputParams
            Case OutputParamGroupEnum.paramGroupPmpTransient
                Return PumpTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupValveSmry
                Return ValveSumOutputParams
            Case OutputParamGroupEnum.paramGroupValveTransient
                Return ValveTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupHexSmry
                Return HexSumOutputParams
            Case OutputParamGroupEnum.paramGroupHexTransient
                Return HexTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupTankSmry
                Return TankSumOutputParams
            Case OutputParamGroupEnum.paramGroupTankTransient
                Return TankTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupPipeSpecial
                Return PipeSpecialParams
            Case OutputParamGroupEnum.paramGroupJctSpecial
                Return JctSpecialParams
            Case Else
                Return {}
        End Select
    End Function

    ''' <summary>
    ''' The pipe and junction special groups have no display order here. Like unknown groups, they
    ''' get an empty array.
    ''' </summary>
    Private Function GetOutputDisplayOrderGroupFromGroupNumber(OutputParamGroup As OutputParamGroupEnum) As OutputDisplayStruct()
        With OutputData
            Select Case OutputParamGroup
                Case OutputParamGroupEnum.paramGroupPipe
                    Return .DisplayOrderPipe
                Case OutputParamGroupEnum.paramGroupPipeTransient
                    Return .DisplayOrderPipeTrans
                Case OutputParamGroupEnum.paramGroupPipeHT
                    Return .DisplayOrderPipeHT
                Case OutputParamGroupEnum.paramGroupPipeSizing
                    Return .DisplayOrderPipeOpt
                Case OutputParamGroupEnum.paramGroupSlurry
                    Return .DisplayOrderSlurry
                Case OutputParamGroupEnum.paramGroupSlurryTransient
                    Return .DisplayOrderSlurryTrans
                Case OutputParamGroupEnum.paramGroupForces
                    Return .DisplayOrderForceSum
                Case OutputParamGroupEnum.paramGroupJct
                    Return .DisplayOrderJct
                Case OutputParamGroupEnum.paramGroupJctTransient
                    Return .DisplayOrderJctTrans
                Case OutputParamGroupEnum.paramGroupPmpSmry
                    Return .DisplayOrderPumpSum
                Case OutputParamGroupEnum.paramGroupPmpTransient
                    Return .DisplayOrderPumpTrans
                Case OutputParamGroupEnum.paramGroupValveSmry
                    Return .DisplayOrderValveSum
                Case OutputParamGroupEnum.paramGroupValveTransient
                    Return .DisplayOrderValveTrans
                Case OutputParamGroupEnum.paramGroupHexSmry
                    Return .DisplayOrderHexSum
                Case OutputParamGroupEnum.paramGroupHexTransient
                    Return .DisplayOrderHexTrans
                Case OutputParamGroupEnum.paramGroupTankSmry
                    Return .DisplayOrderTankSum
                Case OutputParamGroupEnum.paramGroupTankTransient
                    Return .DisplayOrderTankTrans
                Case Else
                    Return {}
            End Select
        End With
    End Function

    ''' <summary>
    ''' Pump and tank labels depend on the running app: Arrow and Fathom show Compressor/Fan and
    ''' Tank, while others show Pump and Reservoir. An unknown group gives an empty string.
    ''' </summary>
    Friend Function GetOutputGroupNameFromGroupNumber(OutputParamGroup As OutputParamGroupEnum) As String
        Select Case OutputParamGroup
            Case OutputParamGroupEnum.paramGroupPipe
                Return "Pipe"
            Case OutputParamGroupEnum.paramGroupPipeTransient
                Return "Pipe Transient"
            Case OutputParamGroupEnum.paramGroupPipeHT
                Return "Pipe Heat Transfer"
            Case OutputParamGroupEnum.paramGroupPipeSizing
                Return "Pipe Sizing"
            Case OutputParamGroupEnum.paramGroupSlurry
                Return "Pipe Slurry"
            Case OutputParamGroupEnum.paramGroupSlurryTransient
                Return "Pipe Slurry Transient"
            Case OutputParamGroupEnum.paramGroupForces
                Return "Pipe Forces"
            Case OutputParamGroupEnum.paramGroupJct
                Return "Junction"
            Case OutputParamGroupEnum.paramGroupJctTransient
                Return "Junction Transient"
            Case OutputParamGroupEnum.paramGroupPmpSmry
                If GetAppNumber("") = GlobalDeclarations.appNumbers.appNumberArrow Or GetAppNumber("") = GlobalDeclarations.appNumbers.appNumberFathom Then
                    Return "Compressor/Fan"
                Else
                    Return "Pump"
                End If
            Case OutputParamGroupEnum.paramGroupPmpTransient
                If GetAppNumber("") = GlobalDeclarations.appNumbers.appNumberArrow Or GetAppNumber("") = GlobalDeclarations.appNumbers.appNumberFathom Then
                    Return "Compressor/Fan Transient"
                Else
                    Return "Pump Transient"
                End If
            Case OutputParamGroupEnum.paramGroupValveSmry
                Return "Valve"
            Case OutputParamGroupEnum.paramGroupValveTransient
                Return "Valve Transient"
            Case OutputParamGroupEnum.paramGroupHexSmry
                Return "Heat Exchanger"
            Case OutputParamGroupEnum.paramGroupHexTransient
                Return "Heat Exchanger Transient"
            Case OutputParamGroupEnum.paramGroupTankSmry
                If GetAppNumber("") = GlobalDeclarations.appNumbers.appNumberArrow Or GetAppNumber("") = GlobalDeclarations.appNumbers.appNumberFathom Then
                    Return "Tank"
                Else
                    Return "Reservoir"
                End If
            Case OutputParamGroupEnum.paramGroupTankTransient
                If GetAppNumber("") = GlobalDeclarations.appNumbers.appNumberArrow Or GetAppNumber("") = GlobalDeclarations.appNumbers.appNumberFathom Then
                    Return "Tank Transient"
                Else
                    Return "Reservoir Transient"
                End If
            Case OutputParamGroupEnum.paramGroupPipeSpecial
                Return "Pipe Common"
            Case OutputParamGroupEnum.paramGroupJctSpecial
                Return "Junction Common"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' A junction type the current app accepts passes through unchanged; any other type becomes
    ''' BRANCH.
    ''' </summary>
    Friend Function GetJctTypeFromOtherApp(ByRef OrigFileAppNum As GlobalDeclarations.appNumbers, ByRef OrigFileVer As Single, ByRef OtherAppJctType As Integer)
        Dim X As Integer = OtherAppJctType
        If IsJctTypeValidForApp(OtherAppJctType) Then
            Return OtherAppJctType
        Else
            'all dynamic variations of the combined junction are written as the singular junction type, which must be set later
            Return JunctionTypeEnum.BRANCH
        End If
    End Function
    '****************************************************************************************************************************
    ' Sub Name: LoadTransientControlDefaults
    ' Description:  Sets the TransientControl structure to its default values
    '****************************************************************************************************************************
    Friend Sub LoadTransientControlDefaults(ByRef LocalUDT As TransientControlStyle)
        ' ParameterData must already hold preferred units, since the time units are read from it.
        With LocalUDT
            .StartTime = 0.0
            ' Stop time and total time steps start at -1, while StopTimeSeconds starts at 0.
            .StopTime = -1.0
            .TimeStep = 1.0
            .TimeUnits = ParameterData.PreferredUnits(ParameterEnum.Time)
            ' Time step units copy the time units set on the line above, so these two lines must
            ' stay in this order.
            .TimeStepUnits = .TimeUnits
            .StartTimeSeconds = 0.0
            .StopTimeSeconds = 0.0
            .Frequency = 1
            .DifferenceMethod = Difference_Scheme.Explicit_Difference
            .RelativeTolerance = 0.00001
            .AbsoluteTolerance = 0.0001
            ' Absolute tolerance units are fixed to feet, whatever the preferred units are.
            .AbsoluteToleranceUnits = "feet"
            .MaxIterations = 10000
            .Relaxation = 1
            .TotalTimeSteps = -1
        End With
    End Sub

    '****************************************************************************************************************************
    ' Sub Name: LoadPFAParamsDefaults
    ' Description:  Sets the PFAParameters structure to its default values
    '****************************************************************************************************************************
    Friend Sub LoadPFAParameterDefaults(ByRef LocalUDT As PFAParamsStruct)
    End Sub
    '****************************************************************************************************************************
    ' Function Name: GetObjJctType
    ' Description:  Reads the junction type from a junction data string
    '****************************************************************************************************************************
    Friend Function GetObjJctType(ByRef DataString As String) As Integer
        ' In EXE_Mode a failed read does not raise an error. Execution carries on to the
        ' conversion with whatever TypeString holds.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim TypeString As String
        Dim Posn = 0
        Dim PIndex = 1
        ' The type field is read at index 9 for rows marked DELETED and at index 1 otherwise.
        If DataString.StartsWith("DELETED") Then
            PIndex = 9
        Else
            PIndex = 1
        End If
        ModelFileRead_Mod.GetStringData(DataString, PIndex, Posn, TypeString, 0, True)
        Return CInteger(TypeString, False)
    End Function

    '****************************************************************************************************************************
    ' Sub Name: LoadGeneralPrefDefaults
    ' Description:  Sets the GeneralPref structure to its default values
    '****************************************************************************************************************************
    Friend Sub LoadGeneralPrefDefaults(Optional ByRef FromStartup As Boolean = False)
        With GeneralPref
            .AutoSave = GlobalDeclarations.OFF_ 'False
            .AutoSaveMinutes = 10
            .RecoveryFileEnabled = True
            .RecoveryFileMinutes = 5
            ' At startup the autosave is not stopped. Otherwise, turning AutoSave off here also
            ' stops any autosave already running.
            If Not FromStartup Then
                AutoSaveObj.StopAutoSave()
            End If
            .NumBackups = 3
            .DefaultFolder = "None"
            ' The folder, database and backup counts are set to 0 alongside Nothing arrays, so
            ' each count matches its array.
            .NumDefaultFolders = 0
            .DefaultFolders = Nothing
            ' At prototype complexity or above, saving the last scenario and prompting when
            ' opening default to off; below that level they default to on.
            If ComplexityLevel >= GlobalDeclarations.COMPLEXITY_LEVEL.PrototypeComplexityLevel Then
                .SaveLastScenario = GlobalDeclarations.OFF_ '0
                .PromptWhenOpening = GlobalDeclarations.OFF_ '0
            Else
                .SaveLastScenario = GlobalDeclarations.ON_ '-1
                .PromptWhenOpening = GlobalDeclarations.ON_ '-1
            End If
            .NumDatabaseLocations = 0
            .DatabaseLocations = Nothing
            .NumBackupLocations = 0
            .BackupLocations = Nothing
            .FilesInUnicode = False
            .ShowNewVersionWelcomeAtStartup = GlobalDeclarations.ON_ '-1
            .ShowVisualReportWindow = True
            .ShowStartUpWindow = True 'Svr 4.2
            .MaxDataPointsInTables = 100
            .ConfirmClearOutput = GlobalDeclarations.ON_ '-1
            .HighlightRequired = True
            .HighlightColor = Drawing.Color.LightCyan
            ' This graph point limit is a module-wide setting outside GeneralPref, reset here
            ' along with the preferences.
            GraphMaxTotalPoints = 500000
            .ExtrapolateData = GlobalDeclarations.OFF_
            .NumFlashes = 20
            .EnterToCloseForm = False
            .ShowActivateModulesStartup = True
            .ShowOrthoTips = True
            .ShowASFluidAccuracy = False
            .ShowForceSetSummaryMessage = True
            .GraphAnimationFilePreference = "MP4"
            .NFPAAccessMode = GlobalDeclarations.NFPAmodeEnum.NFPAmodeUnavailable
            .NFPAHWValue = 120
            .NFPAAmbientPressure = 1
            .NFPAAmbientPressureUnits = "atm"
            .LockAfterRun = False
            .ScenCompareShowAllObjs = True
            .ScenCompareShowAllParams = False
            .ScenCompareColorDifferences = False
        End With
    End Sub

    '****************************************************************************************************************************
    ' Sub Name: LoadGuideSettingDefaults
    ' Description:  Sets the GuideSettings structure to its default values
    '****************************************************************************************************************************
    Friend Sub LoadGuideSettingsDefaults(Optional ByRef FromStartup As Boolean = False)
        With GuideSettings
            .AutoShowGraphGuide = True
            ' Guide colors are reset on the same GuideSettings structure after the graph guide
            ' flag is set.
            SetGuideColorDefaults(GuideSettings)
        End With

    End Sub

End Module
