' Declares the plain data structures and enumerations shared by the ComponentData module. They
' cover display settings, toolbox and guide colors, general application settings, output column
' mapping, custom material records and per-row change records. Nothing here has behavior, so any
' ranges or links between fields are up to the code that fills and reads them. Every type is a
' structure, so assigning one copies its scalar fields, but the array fields are references: after
' a copy, both variables share the same array until one of them is ReDim'd.
Option Explicit On
Partial Module ComponentData

    Structure ModelDataPref
        Dim MDDisplayType As MDDisplayTypeEnum
        Dim NumScenarioColors As Integer
        ''' <summary>
        ''' Starts as Nothing in a new instance and must be ReDim'd before it is indexed.
        ''' NumScenarioColors is a separate field, and nothing here keeps it equal to the array
        ''' length.
        ''' </summary>
        Dim ScenarioColors() As System.Drawing.Color
        Dim DataChangeType As Integer
        Dim DataChangeColor As System.Drawing.Color
        Dim HeaderColor As System.Drawing.Color
        Dim FixedColColor As System.Drawing.Color
        Dim ShowGridsBW As Boolean
        Dim PipeElevStyle As Integer
        ''' <summary>
        ''' These four settings are Integer while their neighbors are Boolean, so they can hold more
        ''' than two states; keep the type when reading or writing them.
        ''' </summary>
        Dim ShowJctRawData As Integer
        Dim ShowDesignAlerts As Integer
        Dim ShowForceSets As Integer
        Dim IncludeBillOfMaterials As Integer
        Dim ShowJctConnectors As Boolean
    End Structure

    ''' <summary>
    ''' Holds three parallel groups of position, icon, rotation and color settings, one group per
    ''' prefix. Update all three together when a new setting is added to one of them.
    ''' </summary>
    Structure ToolboxInfo
        Dim Position As Integer
        Dim UserDefaultIcon As Integer
        Dim UserDefaultRotation As Integer
        Dim AFTPosition As Integer
        Dim AFTDefaultIcon As Integer
        Dim AFTDefaultRotation As Integer
        Dim ShowShortcutButton As Boolean
        Dim ShowShortcutLabel As Boolean
        Dim AFTDefaultColor As System.Drawing.Color
        Dim UserDefaultColor As System.Drawing.Color
        Dim RevertDefaultIcon As Integer
        Dim RevertDefaultRotation As Integer
        Dim RevertDefaultColor As System.Drawing.Color
    End Structure

    ''' <summary>
    ''' Holds only Boolean and Color values, so a copy of one profile is fully independent of the
    ''' original.
    ''' </summary>
    Structure GuideSettingsStruct
        'Structure for all of the guide setting to hold all of these values for one profile
        Dim AutoShowGraphGuide As Boolean
        Dim DirectionBubbleBackColor As System.Drawing.Color
        Dim DirectionBubbleTextColor As System.Drawing.Color
        Dim DirectionBubbleArrowColor As System.Drawing.Color
        Dim GuideFirstLevelTileBackColor As System.Drawing.Color
        Dim GuideSecondLevelTileBackColor As System.Drawing.Color
        Dim GuideThridLevelTileBackColor As System.Drawing.Color
    End Structure

    ''' <summary>
    ''' Friend, so it is visible only inside this assembly, unlike the structures above that have no
    ''' access modifier.
    ''' </summary>
    Friend Structure OutputDisplayStruct
        Dim ParamID As Integer
        Dim OutputDisplayUnits As String
        Dim GridColumn As Integer
        Dim TransMaxMinGridCol As Integer
    End Structure

    Structure GeneralPrefDef
        'General application preference structure
        Dim ShowStartUpWindow As Boolean
        Dim ShowNewVersionWelcomeAtStartup As Integer
        Dim ShowVisualReportWindow As Boolean
        Dim ShowOrthoTips As Boolean
        Dim ShowASFluidAccuracy As Boolean
        Dim ShowForceSetSummaryMessage As Boolean
        Dim ConfirmClearOutput As Integer
        Dim SaveLastScenario As Integer
        Dim PromptWhenOpening As Integer
        Dim HighlightRequired As Boolean
        Dim HighlightColor As System.Drawing.Color
        Dim MaxDataPointsInTables As Integer
        Dim NumFlashes As Integer
        Dim DefaultFolder As String
        Dim NumDefaultFolders As Integer
        ''' <summary>
        ''' DefaultFolders, DatabaseLocations and BackupLocations are each paired with a Num count
        ''' field. As with ScenarioColors, the arrays stay Nothing until they are ReDim'd, and their
        ''' counts are kept separately.
        ''' </summary>
        Dim DefaultFolders() As String
        Dim NumDatabaseLocations As Integer
        Dim DatabaseLocations() As String
        Dim NumBackupLocations As Integer
        Dim BackupLocations() As String
        Dim AutoSave As Integer
        Dim AutoSaveMinutes As Integer
        Dim NumBackups As Integer
        Dim RecoveryFileEnabled As Boolean
        Dim RecoveryFileMinutes As Integer
        Dim FilesInUnicode As Boolean
        Dim WaterhammerAssistantEachRun As Integer
        Dim ExtrapolateData As Integer
        Dim AlwaysSaveTransientJctData As Boolean 'Flag to always save out transient junction data to the instance record at end of transient (to store Energies)
        Dim CavitationPressureType As StagStaticTypeEnum
        Dim ShowSectioningDetails As Integer
        Dim ShowActivateModulesStartup As Boolean
        Dim GraphAnimationFilePreference As String
        Dim NFPAAccessMode As NFPAmodeEnum
        Dim NFPAHWValue As Single
        Dim NFPAPipeMaterial As String
        Dim NFPAAmbientPressure As Single
        Dim NFPAAmbientPressureUnits As String
        Dim LockAfterRun As Boolean
    End Structure

    Structure JctDeltaType
        Dim DeltaType As Integer
        Dim JctDeltaUnits As String
        Dim UpJct As Integer
        Dim DownJct As Integer
    End Structure
    ''' <summary>
    ''' The codes are not contiguous: 9, 10, 14 to 19, 28 and 29 are unused. Take a member's
    ''' code from its stated value, not from its position in this list.
    ''' </summary>
    Friend Enum objtypesEnum
        objtypeBoth = 0
        objtypeJct = 1
        objtypePipe = 2
        objtypeGroup = 3
        objtypeAnnotation = 4
        objtypeAddLoss = 5
        objtypeRawData = 6
        objtypeFlange_DEAD = 7
        objtypeEnergy = 8
        objtypePipeInternal = 11
        objtypePipeOptOutput = 12
        objtypePipeJctAnnotation = 13
        objtypeSummaryTables = 20
        objtypePumpSummary = 21
        objtypeHexSummary = 22
        objtypeValveSummary = 23
        objtypeCostReport = 24
        ''' <summary>
        ''' The trailing note ties this value to a documentation generator, so keep its number
        ''' unchanged.
        ''' </summary>
        objtypePipeHTOutput = 25 'Must be here for documentation generate (AFTDoc class) to work
        objtypeTankSummary = 26
        objtypeSlurryOutput = 27
        objtypeDatabase = 30
        objtypePipeTransient = 31
        objtypeJctTransient = 32
        objtypePumpTransient = 33
        objtypeHexTransient = 34
        objtypeValveTransient = 35
        objtypeTankTransient = 36
        objtypePipeRangeSet = 37
        objtypeSlurryTransient = 38
        objtypeForceSet = 39
        objtypeProfileGraph = 40
        objTypePumpSystemCurveGraph = 41
        objtypeGSCVariable = 42
        objtypeGSCGoal = 43
        objtypeSlurrySystemCurveGraph = 44
        objtypePipeTransientMaxMin = 45
        'Impulse/Force estimate
        objtypeForceGraph = 46
        'AF 3.22 Adding PFA graphs.
        objtypePFAGraph = 47
        'AF 3.23 Adding XTS Graph
        objtypeXTSTransientGraph = 48

        objtypeTransientPipeGraph = 49
        objtypeTransientJctGraph = 50

        'Sizing Design Requirements.
        objtypeSizingPipeDesignReq = 51
        objtypeSizingJctDesignReq = 52
        objtypeSizingPumpDesignReq = 53
        objtypeSizingControlValveDesignReq = 54
        objtypeSizingDatabaseSources = 55
        objtypeSizingSizingTable = 56
        objtypeCostReportPipes = 57
        objtypeCostReportJcts = 58
        ''' <summary>
        ''' Shares the value 58 with objtypeCostReportJcts. A new highest member needs this alias
        ''' moved to it. Because of the gaps in the codes, a loop from 0 to objtypeLast also visits
        ''' numbers that name no member.
        ''' </summary>
        objtypeLast = objtypeCostReportJcts
    End Enum

    Friend Enum pfacutofftypeEnum
        pfacutofftypeUser = 0
        pfacutofftypePDPump = 1
    End Enum

    Friend Enum TransTeeOptEnum
        transteeNone = 0
        transteeFlowAvg = 1
        transteeKFactorAvg = 2
        transteeKeepPatern = 3
        transteeKeepSteady = 4
        transteeLimitK = 5
        transteePrintDebug = 6
    End Enum

    Friend Enum unitstyleEnum
        unitstyleWholeUnits = 0
        ''' <summary>
        ''' Values are not consecutive and skip 1, 4, 5 and others, so store and compare the stated
        ''' numbers, never positions in the list.
        ''' </summary>
        unitstyleHundreds = 2
        unitstyleThousands = 3
        unitstyleMillions = 6
        unitstyleBillions = 9
        unitstyleTrillions = 12
    End Enum

    Friend Enum PipeDrawModeEnum 'for GoArrowGraph only !!!
        Line = 0
        ''' <summary>
        ''' Orthogonal is negative, so ordering these by value (-1, 0, 1) does not follow the order
        ''' in which they are listed.
        ''' </summary>
        Orthogonal = -1
        Isometric = 1
    End Enum

    Friend Enum JctIconStyleEnum
        jcticonstyleClassic = 0
        jcticonstyleTransparent = 1
    End Enum

    Friend Enum MDDisplayTypeEnum
        mddisplaytypeCurrentOnly = 0
        mddisplaytypeAncentors = 1
    End Enum

    ''' <summary>
    ''' Each Single measurement is paired with a String that holds its units. The structure does no
    ''' conversion, so the number and its units string must be changed together.
    ''' </summary>
    Structure CustomMaterialInfo
        Dim Material As String
        Dim Size As String
        Dim Type As String
        Dim ID As Single
        Dim IDUnits As String
        Dim RoughnessType As Integer
        Dim Roughness As Single
        Dim RoughnessUnits As String
        Dim SourceDBIndex As Integer
    End Structure

    Friend Enum PFAPulseSourceEnum
        PFAPulseSourcePDPump = 0
        PFAPulseSourceOther = 1
    End Enum

    ''' <summary>
    ''' Private, so code in any part of the partial ComponentData module can use it, but code
    ''' outside the module cannot.
    ''' </summary>
    Private Structure ExcelChangeLine
        Dim ObjType As objtypesEnum
        Dim ObjID As Integer
        ''' <summary>
        ''' Keeps the existing spelling PrameterID, so any code that sets or reads this field must
        ''' use that exact name.
        ''' </summary>
        Dim PrameterID As ChangeParamsEnum
        Dim ChangeCode As ChangeCodeEnum
        Dim NewSingleParam As Single
        Dim NewIntParam As Integer
        Dim NewStringParam As String
        Dim ScenarioPath As String
        Dim ScenarioIndex As Integer
        Dim ChangeValueAsString As String
        ''' <summary>
        ''' ErrorFlag and ExcelErrorString both describe the outcome of this one change line, so
        ''' they should be set together when a row fails.
        ''' </summary>
        Dim ErrorFlag As ChangeObjErrorEnum
        Dim ExcelErrorString As String
        ''' <summary>
        ''' Lets an error on this line be traced back to its row number in the source sheet.
        ''' </summary>
        Dim RowNum As Integer
    End Structure


End Module
