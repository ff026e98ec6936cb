' Declares the records that hold workspace, general, toolbox, guide, transient-control,
' sectioning, solver, material and model-data preferences in the COMPDATA module, along with the
' enums whose numeric codes those records and the change and output code store. Two records,
' WorkspaceInfo and TransientControlStyle, have a CopyMeFrom that copies another instance into the
' current one field by field. The workspace copy resets itself with Initialize first, while the
' transient copy overwrites only the fields it names. Option Compare Text makes string comparisons
' in this module ignore case. Option Strict Off lets Text be declared without a return type, so it
' returns Object.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module COMPDATA
	
	'
	'*********   GENERAL PREFERENCES
	

	'General workspace colors, changes concieved for verison 4
    Public Partial Structure WorkspaceInfo

        ''' <summary>
        ''' Initialize runs before the copy, so every field not listed below takes its initial value
        ''' instead of keeping what Me held. The element writes below also need Me's DiaThickValues,
        ''' ColorArray and ColorRGB arrays to exist with at least the indexes used; otherwise they
        ''' throw. OtherWorkspacePref is passed ByRef but is only read.
        ''' </summary>
        Public Sub CopyMeFrom(ByRef OtherWorkspacePref As WorkspaceInfo)
            Me.Initialize()
            'Copy here
            Me.GridSizeIndex = OtherWorkspacePref.GridSizeIndex
            Me.ShowGrid = OtherWorkspacePref.ShowGrid
            Me.GridLineStyle = OtherWorkspacePref.GridLineStyle
            Me.SnapToGrid = OtherWorkspacePref.SnapToGrid
            Me.PipeDrawMode = OtherWorkspacePref.PipeDrawMode
            Me.PipeLineThickness = OtherWorkspacePref.PipeLineThickness
            Me.ReverseCTRL = OtherWorkspacePref.ReverseCTRL
            Me.VaryThickness = OtherWorkspacePref.VaryThickness
            ' Only the four elements (1,1), (1,2), (2,1) and (2,2) are copied. Copying elements
            ' rather than assigning the array keeps Me from sharing the other structure's array
            ' object, because assigning an array field copies only its reference.
            Me.DiaThickValues(1, 1) = OtherWorkspacePref.DiaThickValues(1, 1)
            Me.DiaThickValues(1, 2) = OtherWorkspacePref.DiaThickValues(1, 2)
            Me.DiaThickValues(2, 1) = OtherWorkspacePref.DiaThickValues(2, 1)
            Me.DiaThickValues(2, 2) = OtherWorkspacePref.DiaThickValues(2, 2)
            Me.DiaThickUnits = OtherWorkspacePref.DiaThickUnits
            Me.ClosedPipeStyle = OtherWorkspacePref.ClosedPipeStyle
            Me.ArrowsOnPipes = OtherWorkspacePref.ArrowsOnPipes
            Me.AutoAdjust = OtherWorkspacePref.AutoAdjust
            Me.JctIconStyle = OtherWorkspacePref.JctIconStyle
            Me.JunctionIconSize = OtherWorkspacePref.JunctionIconSize
            Me.JctLabelLoc = OtherWorkspacePref.JctLabelLoc
            Me.ShowClosedJctBorder = OtherWorkspacePref.ShowClosedJctBorder
            Me.AutoIncPipeLabel = OtherWorkspacePref.AutoIncPipeLabel
            Me.AutoIncJctLabel = OtherWorkspacePref.AutoIncJctLabel
            Me.ShowNameNum = OtherWorkspacePref.ShowNameNum
            Me.UseShiftForLabelDrags = OtherWorkspacePref.UseShiftForLabelDrags
            Me.PipeLabelColor = OtherWorkspacePref.PipeLabelColor
            Me.JctLabelColor = OtherWorkspacePref.JctLabelColor
            Me.WorkspaceBaseColor = OtherWorkspacePref.WorkspaceBaseColor
            Me.WorkspaceChildColor = OtherWorkspacePref.WorkspaceChildColor
            Me.WorkspaceGrandChildColor = OtherWorkspacePref.WorkspaceGrandChildColor
            Me.WorkspaceOptimizedColor = OtherWorkspacePref.WorkspaceOptimizedColor
            Me.UndefinedColor = OtherWorkspacePref.UndefinedColor
            Me.PipeColor = OtherWorkspacePref.PipeColor
            Me.SelectColor = OtherWorkspacePref.SelectColor
            Me.ClosedJctColor = OtherWorkspacePref.ClosedJctColor
            Me.GridColor = OtherWorkspacePref.GridColor
            Me.Font = OtherWorkspacePref.Font
            Me.InflowSymbol = OtherWorkspacePref.InflowSymbol
            Me.OutflowSymbol = OtherWorkspacePref.OutflowSymbol
            Me.ClosedPipeSymbol = OtherWorkspacePref.ClosedPipeSymbol
            Me.ClosedJctSymbol = OtherWorkspacePref.ClosedJctSymbol
            Me.TransientSpecialConditionSymbol = OtherWorkspacePref.TransientSpecialConditionSymbol
            Me.TransientExistsSymbol = OtherWorkspacePref.TransientExistsSymbol
            Me.InfinitePipeSpecialConditionSymbol = OtherWorkspacePref.InfinitePipeSpecialConditionSymbol
            Me.GSCVariable = OtherWorkspacePref.GSCVariable
            Me.GSCGoal = OtherWorkspacePref.GSCGoal
            Me.ReverseSelectBehavior = OtherWorkspacePref.ReverseSelectBehavior
            Me.Popup = OtherWorkspacePref.Popup
            Me.BackgroundPictureScaling = OtherWorkspacePref.BackgroundPictureScaling
            Me.UseFlowSymbols = OtherWorkspacePref.UseFlowSymbols
            Me.UseClosedSymbols = OtherWorkspacePref.UseClosedSymbols
            Me.ForceUpdateConnections = OtherWorkspacePref.ForceUpdateConnections
            Me.MaxDiameter = OtherWorkspacePref.MaxDiameter
            Me.MinDiameter = OtherWorkspacePref.MinDiameter
            Dim i As Integer
            ' Indexes 0 through 100 are copied, which is 101 entries, so both ColorArray arrays
            ' need an upper bound of at least 100. Copying element by element gives Me its own
            ' values rather than a shared array.
            For i = 0 To 100
                Me.ColorArray(i) = OtherWorkspacePref.ColorArray(i)
            Next i
            Me.ColorKey = OtherWorkspacePref.ColorKey
            Me.ColorOffSet = OtherWorkspacePref.ColorOffSet
            ' ColorRGB is copied from index 1 to 3 only, so element 0, if the array has one, keeps
            ' whatever Initialize left there.
            For i = 1 To 3
                Me.ColorRGB(i) = OtherWorkspacePref.ColorRGB(i)
            Next i
        End Sub
        ' GridSizeIndex: 0 is no grid; the small grid has 8 pixel cells, 2 has 32 and the medium
        ' grid 64.
        Public Enum GridSizeEnum
            ''' <summary>
            ''' Only indexes 1 and 3 have names here, so code comparing GridSizeIndex with this enum
            ''' has no name for 0 (no grid) or 2; those two stay usable as plain numbers.
            ''' </summary>
            SmallGrid = 1
            MediumGrid = 3
        End Enum
    End Structure

    ''' <summary>
    ''' Several options, such as ShowTipAtStartup, ConfirmClearOutput, PromptWhenOpening and
    ''' AutoSave, are Integers rather than Booleans, so code reading them compares numbers instead
    ''' of testing True or False.
    ''' </summary>
    Public Structure GeneralPrefDef
        Public ShowStartUpWindow As Boolean
        Public ShowTipAtStartup As Integer
        Public ShowOrthoTips As Boolean
        Public ShowForceSetSummaryMessage As Boolean
        Public ConfirmClearOutput As Integer
        Public SaveLastScenario As Integer
        Public PromptWhenOpening As Integer
        Public HighlightRequired As Boolean
        Public MaxDataPointsInTables As Integer
        Public NumFlashes As Integer
        Public DefaultFolder As String
        Public NumDefaultFolders As Integer
        ''' <summary>
        ''' Array fields of a structure cannot carry bounds in their declaration, so DefaultFolders,
        ''' DatabaseLocations and BackupLocations are Nothing until ReDim sizes them. Each is paired
        ''' with a separate count field (NumDefaultFolders and the like) that nothing here ties to
        ''' the array length.
        ''' </summary>
        Public DefaultFolders() As String
        Public NumDatabaseLocations As Integer
        Public DatabaseLocations() As String
        Public NumBackupLocations As Integer
        Public BackupLocations() As String
        Public AutoSave As Integer
        Public AutoSaveMinutes As Integer
        Public NumBackups As Integer

        Public WaterhammerAssistantEachRun As Integer


        'added for version 4.0.1 to allow 
        '     new extrapolation rules for the DB
        Public ExtrapolateData As Integer

        Public AlwaysSaveTransientJctData As Boolean

        'added in version 6
        Public CavitationPressureType As StagStaticTypeEnum

        'Sectioning details message show
        Public ShowSectioningDetails As Integer


        'Tip Presentation Next Tip to Present
        Public NextTip As Integer
        Public NumTips As Integer

        'Show Modules at Startup
        Public ShowActivateModulesStartup As Boolean

        'Graph Animation File
        Public GraphAnimationFilePreference As String

        'NFPA specific 
        Public NFPAAccessMode As NFPAmodeEnum
        Public NFPAHWValue As Single
        Public NFPAPipeMaterial As String
        Public NFPAAmbientPressure As Single
        Public NFPAAmbientPressureUnits As String
        ' Enter closes the dialogs; what the scenario comparison shows (moved from ComponentData).
        Public EnterToCloseForm As Boolean
        Public ScenCompareShowAllObjs As Boolean
        Public ScenCompareShowAllParams As Boolean
        Public ScenCompareColorDifferences As Boolean

        ' Whether an option is allowed (ExtrapolateData: 1 extrapolates past the last point of a
        ' table, 0 holds the last point).
        Public Enum DisableOptionEnum
            NoAllow = 0
            Allow = 1
        End Enum
    End Structure
	

    ''' <summary>
    ''' The members take the implicit values 0 for classic and 1 for transparent.
    ''' </summary>
    Friend Enum JctIconStyleEnum
        jcticonstyleClassic
        jcticonstyleTransparent
    End Enum
	
	

	
	'version 3.03 and up
    Public Structure ToolboxInfo
        ''' <summary>
        ''' Fields declared with Dim in a Structure are Public. Three parallel default sets are kept
        ''' (the User, AFT and Revert ones), each with an icon and a rotation; the AFT and User sets
        ''' also have a Position, and every set has a color.
        ''' </summary>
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
	
	
	
    Public Structure GuideSettingsStruct
        Dim AutoShowGraphGuide As Boolean

        Dim DirectionBubbleBackColor As Color
        Dim DirectionBubbleTextColor As Color
        Dim DirectionBubbleArrowColor As Color

        Dim GuideFirstLevelTileBackColor As Color
        Dim GuideSecondLevelTileBackColor As Color
        Dim GuideThridLevelTileBackColor As Color
    End Structure
	
	
	
	
    ''' <summary>
    ''' The codes are not consecutive: 9, 10, 14 to 19, 28 and 29 have no member. A loop from 0 to
    ''' objtypeLast therefore passes values that name nothing, and because objtypeLast shares 39
    ''' with objtypeForceSet, such a loop includes the force set.
    ''' </summary>
    Public Enum objtypesEnum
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
        objtypePipeHTOutput = 25
        objtypeTankSummary = 26
        objtypeSlurryOutput = 27
        objtypeDatabase = 30

        'transient types
        objtypePipeTransient = 31
        objtypeJctTransient = 32
        objtypePumpTransient = 33 '33
        objtypeHexTransient = 34
        objtypeValveTransient = 35
        objtypeTankTransient = 36
        objtypePipeRangeSet = 37
        objtypeSlurryTransient = 38 '38
        objtypeForceSet = 39

        ''' <summary>
        ''' objtypeLast repeats 39 rather than naming a new type. Any type added after
        ''' objtypeForceSet needs objtypeLast raised with it, or loops bounded by objtypeLast will
        ''' not reach it.
        ''' </summary>
        objtypeLast = 39

        ' The junction types the graph restoration points set up, by their JunctionTypeEnum codes.
        control_valve = JunctionTypeEnum.CONTROL_VALVE
        ''' <summary>
        ''' Because control_valve and pump take their numbers from JunctionTypeEnum, they may
        ''' coincide with an object type code above. Enum.ToString on a shared value may return
        ''' either name, and a Select Case matches whichever Case for that value comes first.
        ''' </summary>
        pump = JunctionTypeEnum.PUMP
    End Enum

    ''' <summary>
    ''' The members take the implicit values 0 and 1, and ModelDataPref.MDDisplayType holds one of
    ''' them.
    ''' </summary>
    Enum MDDisplayTypeEnum
        mddisplaytypeCurrentOnly
        mddisplaytypeAncentors
    End Enum

    ''' <summary>
    ''' transteeNone is 0 and the rest count up from it, so transteeFlowAvg is 1, transteeLimitK is
    ''' 5 and transteePrintDebug is 6.
    ''' </summary>
    Friend Enum TransTeeOptEnum
        transteeNone = 0
        transteeFlowAvg
        transteeKFactorAvg
        transteeKeepPatern
        transteeKeepSteady
        transteeLimitK
        transteePrintDebug

    End Enum
    ''' <summary>
    ''' Each value is the base-ten exponent of the unit its name gives. For example, 10 ^
    ''' unitstyleThousands is 1,000 and 10 ^ unitstyleMillions is 1,000,000, while whole units are 0
    ''' because 10 ^ 0 is 1.
    ''' </summary>
    Enum unitstyleEnum
        unitstyleWholeUnits = 0
        unitstyleHundreds = 2
        unitstyleThousands = 3
        unitstyleMillions = 6
        unitstyleBillions = 9
        unitstyleTrillions = 12
    End Enum

    ''' <summary>
    ''' pfacutofftypeUser is 0 and pfacutofftypePDPump is 1, and PFAPulseSourceEnum below numbers
    ''' its two members the same way.
    ''' </summary>
    Public Enum pfacutofftypeEnum
        pfacutofftypeUser
        pfacutofftypePDPump
    End Enum

    Friend Enum PFAPulseSourceEnum
        PFAPulseSourcePDPump
        PFAPulseSourceOther
    End Enum

    Friend Enum PipeDrawModeEnum
        ''' <summary>
        ''' Line has no initializer; as the first member it is 0, which places it between Orthogonal
        ''' at -1 and Isometric at 1.
        ''' </summary>
        Line
        Orthogonal = -1
        Isometric = 1
    End Enum

    'This function returns a string corresponding to the chosen enum value, for use as a label.
    Public Function Text(ByVal CheckpointDiagFreq As CheckpointDiagFreq)
        Select Case CheckpointDiagFreq
            Case CheckpointDiagFreq.Always
                Return "Always"
            Case CheckpointDiagFreq.OnError
                Return "On Simulation-Ending Error"
            Case CheckpointDiagFreq.Never
                Return "Never"
        End Select
    End Function

    ' When a checkpoint file of the transient run is written.
    Public Enum CheckpointDiagFreq As Integer
        ''' <summary>
        ''' The brackets only escape the names. The values 0, 1 and 2 are the ones Text maps to its
        ''' three labels, and the Checkpoint...Opt fields of TransientControlStyle store them.
        ''' </summary>
        [Always] = 0
        [OnError] = 1
        Never = 2
    End Enum

    ' Pipe friction in the transient run: the steady friction throughout, or a time varying one
    ' (simple, or Brunone's unsteady model).
    Public Enum transientFrictionModelEnum
        FixedSteady = 0
        TV_Simple = 1
        TV_Brunone = 2
    End Enum

    ''' <summary>
    ''' Values entered with a units string sit beside a copy in fixed units: StartTime and StopTime
    ''' beside StartTimeSeconds and StopTimeSeconds, TimeStep beside TimeStepSeconds,
    ''' AbsoluteTolerance beside AbsoluteToleranceFt, and VoidFractionReferencePressure beside
    ''' VoidReferencePressurePSIA. Each pair is two independent fields, so writing one leaves the
    ''' other unchanged.
    ''' </summary>
    Public Structure TransientControlStyle
        Dim StartTime As Single
        Dim StopTime As Single
        Dim TimeUnits As String
        Dim StartTimeSeconds As Single
        Dim StopTimeSeconds As Single
        Dim Frequency As Integer
        Dim TotalTimeSteps As Integer
        Dim TimeStep As Single
        Dim TimeStepUnits As String
        Dim TimeStepSeconds As Single
        Dim TimeFormat As String
        Dim DifferenceMethod As Integer
        Dim RelativeTolerance As Single
        Dim AbsoluteTolerance As Single
        Dim AbsoluteToleranceUnits As String
        Dim MaxIterations As Integer
        Dim Relaxation As Single
        Dim AbsoluteToleranceFt As Single
        Dim CavitationModel As Integer
        Dim UseVariableResistance As Integer
        Dim UseThreads As Integer
        Dim NumPipeCalcThreads As Integer
        Dim NumPipeTransientThreads As Integer
        Dim StopOnArtificialTransient As Integer
        Dim ArtificialTransientCriteria As Single
        Dim ArtificialTransientMinFlowCriteria As Single
        Dim ArtificialTransientMinFlowCriteriaUnits As String
        Dim PSI As Single
        Dim VoidFraction As Single
        Dim VoidFractionReferencePressure As Single
        Dim VoidFractionReferencePressureUnits As String
        Dim VoidReferencePressurePSIA As Single
        Dim TransientFrictionModel As transientFrictionModelEnum

        'checkpoint variables
        Dim CheckpointWriteAtEndOfRun As Boolean
        ''' <summary>
        ''' Each of the four Checkpoint...Opt fields takes a CheckpointDiagFreq and is paired with
        ''' the number it applies to: a time with its units, a step, a step interval, or a count of
        ''' final steps.
        ''' </summary>
        Dim CheckpointOnErrorFileLimit As Integer
        Dim CheckpointCreateAtTimeOpt As CheckpointDiagFreq
        Dim CheckpointSpecifiedTime As Double
        Dim CheckpointSpecifiedTimeUnits As String
        Dim CheckpointCreateAtStepOpt As CheckpointDiagFreq
        Dim CheckpointSpecifiedStep As Integer
        Dim CheckpointCreateAtPeriodicStepOpt As CheckpointDiagFreq
        Dim CheckpointSpecifiedStepInterval As Integer
        Dim CheckpointCreateForFinalStepsOpt As CheckpointDiagFreq
        Dim CheckpointSpecifiedFinalStepCount As Integer


        Friend Enum TransientControlParameterID
            TransCtrlAnalysisType = 1
            TransCtrlIDTimeDuration = 2
            TransCtrlIDFiniteTankSettings = 3
            TransCtrlIDCavitationSettings = 4
            TransCtrlIDArtificialTransientSettings = 5
            TransCtrlIDVariableResistance = 6
            TransCtrlIDThreading = 7
            TransCtrlIDAdvanced = 8
            TransCtrlIDCheckpoint = 9

        End Enum

        ''' <summary>
        ''' OtherTransientControl is passed ByVal, so the caller's structure is copied on the call
        ''' and never changed here. No Initialize runs first, so only the listed fields change; the
        ''' checkpoint fields, from CheckpointWriteAtEndOfRun to CheckpointSpecifiedFinalStepCount,
        ''' keep whatever Me already held.
        ''' </summary>
        Friend Sub CopyMeFrom(ByVal OtherTransientControl As TransientControlStyle)
            'copy back members
            Me.StartTime = OtherTransientControl.StartTime
            Me.StopTime = OtherTransientControl.StopTime
            Me.TimeUnits = OtherTransientControl.TimeUnits
            Me.StartTimeSeconds = OtherTransientControl.StartTimeSeconds
            Me.StopTimeSeconds = OtherTransientControl.StopTimeSeconds
            Me.Frequency = OtherTransientControl.Frequency
            Me.TotalTimeSteps = OtherTransientControl.TotalTimeSteps
            Me.TimeStep = OtherTransientControl.TimeStep
            Me.TimeStepUnits = OtherTransientControl.TimeStepUnits
            Me.TimeStepSeconds = OtherTransientControl.TimeStepSeconds
            Me.TimeFormat = OtherTransientControl.TimeFormat
            Me.DifferenceMethod = OtherTransientControl.DifferenceMethod
            Me.RelativeTolerance = OtherTransientControl.RelativeTolerance
            Me.AbsoluteTolerance = OtherTransientControl.AbsoluteTolerance
            Me.AbsoluteToleranceUnits = OtherTransientControl.AbsoluteToleranceUnits
            Me.MaxIterations = OtherTransientControl.MaxIterations
            Me.Relaxation = OtherTransientControl.Relaxation
            Me.AbsoluteToleranceFt = OtherTransientControl.AbsoluteToleranceFt
            Me.CavitationModel = OtherTransientControl.CavitationModel
            Me.TransientFrictionModel = OtherTransientControl.TransientFrictionModel
            Me.UseVariableResistance = OtherTransientControl.UseVariableResistance
            Me.UseThreads = OtherTransientControl.UseThreads
            Me.NumPipeCalcThreads = OtherTransientControl.NumPipeCalcThreads
            Me.NumPipeTransientThreads = OtherTransientControl.NumPipeTransientThreads
            Me.StopOnArtificialTransient = OtherTransientControl.StopOnArtificialTransient
            Me.ArtificialTransientCriteria = OtherTransientControl.ArtificialTransientCriteria
            Me.ArtificialTransientMinFlowCriteria = OtherTransientControl.ArtificialTransientMinFlowCriteria
            Me.ArtificialTransientMinFlowCriteriaUnits = OtherTransientControl.ArtificialTransientMinFlowCriteriaUnits
            Me.PSI = OtherTransientControl.PSI
            Me.VoidFraction = OtherTransientControl.VoidFraction
            Me.VoidFractionReferencePressure = OtherTransientControl.VoidFractionReferencePressure
            Me.VoidFractionReferencePressureUnits = OtherTransientControl.VoidFractionReferencePressureUnits
            Me.VoidReferencePressurePSIA = OtherTransientControl.VoidReferencePressurePSIA

        End Sub

    End Structure

    ''' <summary>
    ''' MaxTempEst and GridWaveSpeed each carry their own units string (MaxtempEst_Units and
    ''' GridWaveSpeed_Units). Choices such as Sort, Search, SolutionGridType and
    ''' MaxPercentageErrorOption are stored as Integers.
    ''' </summary>
    Public Structure SectioningProperties
        Dim MinSections As Integer
        Dim MaxSections As Integer
        Dim MaxPercentageErrorOption As Integer
        Dim MaxPercentageError As Single
        Dim PercentBandwidth As Single
        Dim PercentageIncrement As Single
        Dim ControllingPipeIdealNumSections As Single
        Dim Sort As Integer
        Dim TimeStep As Single
        Dim Search As Integer
        Dim SolutionGridType As Integer
        Dim ShowDetailedSearchOpt As Integer
        Dim MaxTempEst As Single
        Dim MaxtempEst_Units As String
        Dim GridWaveSpeed As Single
        Dim GridWaveSpeed_Units As String
    End Structure

    Public Structure SolutionInfo
        ''' <summary>
        ''' Each of the pressure, temperature-or-enthalpy, flow and concentration groups has a type
        ''' selector, an absolute value with its units string, and a relative value. Pressure and
        ''' flow add a second selector, AbsPressureType and AbsFlowType.
        ''' </summary>
        Dim PressureType As Integer
        Dim AbsPressureType As Integer
        Dim AbsPressure As Single
        Dim PressureUnits As String
        Dim RelPressure As Single
        Dim UseExhaustivePressureTolerance As Boolean

        Dim TemperatureEnthalpyType As Integer
        Dim AbsTemperatureEnthalpy As Single
        Dim TemperatureEnthalpyUnits As String
        Dim RelTemperatureEnthalpy As Single

        Dim FlowType As Integer
        Dim AbsFlowType As Integer
        Dim AbsFlow As Single
        Dim FlowUnits As String
        Dim RelFlow As Single

        Dim ConcentrationType As Integer
        Dim AbsConcentration As Single
        Dim ConcentrationUnits As String
        Dim RelConcentration As Single

        Dim SolutionMethod As Integer
        Dim LengthSegmentUnits As String
        Dim LengthSegments As Single
        Dim MachSize As Single
        Dim IsothermalTemperature As Single
        Dim IsothermalTemperatureUnits As String
        '--- made local solutions default for 
        '    all models (since 5.1.1), this 
        '    is now vestigial but can be restored
        '    if desired
        Dim IsothermalTemperatureDegR As Single
        Dim UsePipeIsothermalWhenAvailable As Boolean
        Dim UseLumpedMethodToInitialize As Boolean

        Dim RelaxationType As Integer

        ''' <summary>
        ''' The three relaxation factors sit here, and the limits come in max/min pairs that share
        ''' one units string each (MaxMinTemperatureLimitUnits and MaxMinPressureLimitUnits).
        ''' </summary>
        Dim FlowRelaxation As Single
        Dim PressureRelaxation As Single
        Dim ResistanceRelaxation As Single
        Dim MaxTemperatureLimit As Single
        Dim MinTemperatureLimit As Single
        Dim MaxMinTemperatureLimitUnits As String
        Dim MaxPressureLimit As Single
        Dim MinPressureLimit As Single
        Dim MaxMinPressureLimitUnits As String

        Dim FlowBalance As Boolean
        Dim EnergyBalance As Boolean
        Dim ConcentrationBalance As Boolean
        Dim MaxIterations As Integer
        ''' <summary>
        ''' Max_Local_Iterations and SolverNonProgressIterations are 64-bit Longs, while
        ''' MaxIterations and MaxLocalIterationRetries are 32-bit Integers.
        ''' </summary>
        Dim Max_Local_Iterations As Long
        Dim MaxLocalIterationRetries As Integer
        Dim NumInternalSectionsForSimpliedMethods As Integer
        Dim ToleranceOnLocalIteration As Single
        Dim SolverNonProgressIterations As Long
        Dim KeepHistory As Integer

        Dim MatrixMethod As Integer
        Dim GSRelax As Single 'not in UI
        Dim MaxIterBetweenFlowChangeLowering As Integer 'not in UI
        Dim UseAutoRelaxWhenFixed As Integer 'not in UI
        Dim VsmMultiplier As Single 'not in UI
        Dim NumPipeThermSections As Integer
        Dim NumHEXThermSections As Integer

        Dim CheckRelaxResistance As Boolean
        Dim ResistanceTol As Single


        Dim DisableEnthalpyMatchLogic As Boolean


        'Version 4.0.7
        Dim UseImprovedStagStaticMethod As Boolean


        'Version 6.0
        Dim PressureMinAllowed As Single

        ' The matrix method the solver starts with (MatrixMethod; the methods GetMatrixMethodText
        ' lists are 0 to 2).
        Public Enum MatrixMethods
            STRIP_MATRIX_SOLUTION_ENUM = 0
        End Enum

        ' RelaxationType: 0 lets the solver relax by itself (no relaxation given), 1 fixed factors.
        Public Enum RelaxTypeEnum
            RelaxNone = 0
        End Enum

        ' KeepHistory: 0 keeps no iteration history past the first thousand iterations.
        Public Enum KeepHistoryType
            KeepNoHist = 0
        End Enum

    End Structure


	
    ''' <summary>
    ''' ID is a Single read with IDUnits, and Roughness is read with RoughnessUnits, with
    ''' RoughnessType kept as a plain Integer.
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

        'Added 5.0.4
        Dim SourceDBIndex As Integer

    End Structure

	
	
	
    Structure CustomComponentList
        Dim Name As String
        Dim Icon As Integer

        Dim SourceDBIndex As Integer
    End Structure
	
	
	
    ''' <summary>
    ''' Pipe and junction codes overlap. For example, prmPipeDesignFctAddLoss and prmJctCommElevIn
    ''' are both 1, and prmPipeName and prmJctCommName are both 7, so a code must be read together
    ''' with the kind of object it applies to. Junction-type codes come in blocks of a hundred per
    ''' type, such as 1700 onward for pumps and 2100 onward for relief valves.
    ''' </summary>
    Public Enum ChangeParamsEnum
        prmPipeDesignFctAddLoss = 1
        prmPipeDesignFctHT = 2
        prmPipeDesignFct = 3
        prmPipeSpecialCond = 4
        prmPipeOptLevel = 5
        prmPipeScaleFactor = 6
        prmPipeName = 7
        prmPipeInitialGuessFlowrate = 8
        prmPipeLength = 10
        prmPipeNominalSizeSet = 11
        prmPipeNominalSizeInc = 12
        prmPipeNominalTypeSet = 13
        prmPipeID = 15
        prmPipeDuctHeight = 16
        prmPipeDuctWidth = 17
        prmPipeFlowArea = 18
        prmPipeWetPerim = 19
        prmPipeSpecifiedLoss = 20
        prmPipeRoughnessValue = 30

        prmJctCommElevIn = 1 'all junctions have these properties
        prmJctCommElevOut = 2
        prmJctCommDesignFct = 3
        prmJctCommSpecialCond = 4
        prmJctCommOptLevel = 5
        prmJctCommName = 7
        prmJctInitialGuessPressure = 8
        prmJctInitialGuessTemperature = 9

        prmJctAChangeLossValue = 500
        prmJctBranchImposedFlow = 100
        prmJctBranchImposedTemp = 101
        prmJctCheckVlvLossValue = 1000
        prmJctCtrlValveSetting = 900
        prmJctCtrlValveFullOpenLoss = 901
        prmJctElbowLossValue = 600
        prmJctFlowKnownFlowSet = 300
        prmJctFlowKnownFlowTemp = 301
        prmJctGasAccInitialGas = 2200
        prmJctGasAccPolyConst = 2201
        prmJctGenCompLossValue = 2000
        prmJctHEXLossValue = 1500
        prmJctHEXHeatRate = 1501
        prmJctHEXControlTemp = 1502
        prmJctHEXSecFlow = 1503
        prmJctHEXSecTemp = 1504
        prmJctHEXSecSpecHeat = 1505
        prmJctHEXSecConvCoef = 1506
        prmJctHEXSecArea = 1507
        prmJctHEXSecDesignFctHT = 1508
        prmJctLiquidAccInitialVolume = 2300
        prmJctLiquidAccElasticity = 2301
        prmJctOrificeLossValue = 1200
        prmJctOrificeBackPres = 1201
        prmJctOrificeBackTemp = 1202
        prmJctOrificeAreaOrDiameter = 1203
        prmJctPresKnownPressureSet = 400
        prmJctPresKnownTemp = 401
        prmJctPumpSpeed = 1700
        prmJctPumpFlow = 1701
        prmJctPumpControlPoint = 1702 'could range from 1-100% of max flow or head
        prmJctReliefVlvLossValue = 2100
        prmJctReliefVlvCrackPres = 2101
        prmJctReliefVlvBackPres = 2102
        prmJctScreenLossValue = 1400
        prmJctSprayLossValue = 1600
        prmJctSprayFlowArea = 1601
        prmJctSprayNumHoles = 1602
        prmJctSprayExitPres = 1603
        prmJctSprayExitTemp = 1604
        prmJctSurgeTankSurfacePres = 2400
        prmJctSurgeTankContArea = 2401
        prmJctTankSurfPres = 200
        prmJctTankTemp = 201
        prmJctTankLiqSurfElev = 202
        prmJctTankLiqSurfType = 203
        prmJctTankBottomElev = 204
        prmJctTankArea = 205
        prmJctThreeWayValveOpenPercentage = 2700
        prmJctVacuumValveType = 2500
        prmJctVacuumValveOrificeCdAInflow = 2501 'needed to convert to inflow, outflow, and intermediate
        prmJctVacuumValveOrificeCdAOutflow = 2502 'needed to convert to inflow, outflow, and intermediate
        prmJctVacuumValveOrificeCdAIntermediate = 2503
        prmJctVacuumValveGasPressure = 2504
        prmJctVacuumValveGasTemperature = 2505
        prmJctVacuumValveInitialGasMass = 2506
        prmJctVacuumValveCrackPressure = 2507
        prmJctVacuumValveTrigger = 2508
        prmJctVlvLossValue = 800
        prmJctVlvRestrictArea = 801
        prmJctVlvOpenPercentage = 802
        prmJctVlvBackPres = 803
        prmJctVlvBackTemp = 804
        prmJctVenturiLossValue = 1300

        prmJctWeirType = 2800
        prmJctWeirSurfacePres = 2801
        prmJctWeirNotchWidth = 2802
        prmJctWeirChannelWidth = 2803
        prmJctWeirUpstreamBottomElev = 2804
        prmJctWeirUpstreamWeirHeight = 2805
        prmJctWeirUpstreamArea = 2806
        prmJctWeirDownstreamBottomElev = 2807
        prmJctWeirDownstreamWeirHeight = 2808
        prmJctWeirDownstreamArea = 2809
        ' Parameters the API and the change objects of newer files name (moved from ComponentData).
        prmPipeHeatFlux = 31
        prmPipeHeatRate = 32
        prmPipeAmbTemp = 33
        prmPipeAmbVelocity = 34
        prmPipeSoilTemp = 35
        prmPipeBuriedDepth = 36
        prmPipeWallThickness = 37
        prmPipeModElasticity = 38
        prmPipePoissonRatio = 39
        prmPipeUserWavespeed = 40
        prmPipeUserExtConvectionCoeff = 41
        prmPipeUserIntConvectionCoeff = 42
        prmPipeAnnularOD = 43
        prmPipeAnnularID = 44
        prmPipeMaterial = 45
        ''' <summary>
        ''' These names repeat values already listed: the two common initial-guess names equal 8 and
        ''' 9, and the air valve names equal the vacuum valve codes 2500 to 2508. Each is an alias
        ''' for the same number, and Enum.GetName or ToString on a duplicated value may return
        ''' either name.
        ''' </summary>
        prmJctCommInitialGuessPressure = 8
        prmJctCommInitialGuessTemperature = 9
        prmJctAirValveType = 2500
        prmJctAirValveOrificeCdAInflow = 2501
        prmJctAirValveOrificeCdAOutflow = 2502
        prmJctAirValveOrificeCdAIntermediate = 2503
        prmJctAirValveGasPressure = 2504
        prmJctAirValveGasTemperature = 2505
        prmJctAirValveInitialGasMass = 2506
        prmJctAirValveCrackPressure = 2507
        prmJctAirValveTrigger = 2508
        prmJctAChangeCdA = 501
        prmJctCheckVlvFBArea = 1001
        prmJctCheckVlvEstVelDecelerationInterval = 1002
        prmJctCheckVlvFBSwingDistanceToCG = 1003
        prmJctCheckVlvCustomVelForwardCloseVelocity = 1004
        prmJctCheckVlvFBSwingInertia = 1005
        prmJctCheckVlvFBTransMaxLength = 1006
        prmJctCheckVlvEstVelMinVelocityToOpen = 1007
        prmJctCheckVlvCustomVelPressureToOpen = 1008
        prmJctCheckVlvFBSpringConst = 1009
        prmJctCheckVlvFBTransSpringForce = 1010
        prmJctCheckVlvFBSwingSpringTorque = 1011
        prmJctCheckVlvFBWeight = 1012
        prmJctCheckVlvXt = 1013
        prmJctCheckVlvCdA = 1014
        prmJctCtrlValveXt = 902
        prmJctElbowCdA = 601
        prmJctGasAccTankVolume = 2202
        prmJctGasAccTankHeight = 2203
        prmJctGasAccTankLength = 2204
        prmJctGasAccTankDiameter = 2205
        prmJctGasAccTankMaxGasVolume = 2206
        prmJctGasAccTankMinGasVolume = 2207
        prmJctGasAccTankPrechargePress = 2208
        prmJctGasAccTankPrechargeVol = 2209
        prmJctGasAccTankPrechargeTemp = 2210
        prmJctGenCompCdA = 2001
        ''' <summary>
        ''' These three share 1506 to 1508 with prmJctHEXSecConvCoef, prmJctHEXSecArea and
        ''' prmJctHEXSecDesignFctHT above, so either name selects the same code.
        ''' </summary>
        prmJctHEXOverallHTCoef = 1506
        prmJctHEXHTArea = 1507
        prmJctHEXDesignFctHT = 1508
        prmJctOrificeCdA = 1204
        prmJctPresKnownCdA = 402
        prmJctPumpSpeedRPM = 1703
        prmJctPumpChkVlvVelToClose = 1704
        prmJctPumpChkVlvDeltaHeadReopen = 1705
        prmJctPumpSubmergedSuctionPress = 1706
        prmJctPumpImpellerRatioPct = 1707
        prmJctPumpPDNumHeads = 1708
        prmJctPumpPDOperatingSpeed = 1709
        prmJctPumpNominalEff = 1710
        prmJctPumpSurfacePressureHGL = 1711
        prmJctPumpLiquidDepth = 1712
        prmJctPumpSuctionTeperature = 1713
        prmJctPumpPolyConst = 1714
        ''' <summary>
        ''' This has the same value, 2101, as prmJctReliefVlvCrackPres.
        ''' </summary>
        prmJctReliefVlvSetPres = 2101
        prmJctReliefVlvXt = 2103
        prmJctReliefVlvCdA = 2104
        prmJctReliefVlvBlowdownPres = 2105
        prmJctReliefVlvOverPres = 2106
        prmJctReliefVlvRemoteHighPres = 2107
        prmJctReliefVlvRemoteLowPres = 2108
        prmJctReliefVlvExitTemp = 2109
        prmJctScreenCdA = 1401
        prmJctSprayCdA = 1605
        prmJctSprayGeometry = 1606
        prmJctSprayExitType = 1607
        prmJctSprayLossType = 1608
        prmJctVlvXt = 805
        prmJctVlvCdA = 806
        prmJctVenturiCdA = 1301
        prmJctVenturiFlowArea = 1302
    End Enum
	


    ''' <summary>
    ''' The tens digit groups the kind of value being changed: 1 to 3 are for numbers (set, add, add
    ''' a percentage), 11 and 12 for integers, and 21 to 23 for strings.
    ''' </summary>
    Public Enum ChangeCodeEnum
        chngSetEqualTo = 1
        chngAddValue = 2
        chngAddValuePct = 3
        chngSetIntegerTo = 11
        chngAddIntegerValue = 12
        chngSetStringTo = 21
        chngAddString = 22
        chngDeleteString = 23
    End Enum
	
	

	
    ''' <summary>
    ''' 0 means no error. Code 8 has no name, so the codes jump from chngerrParamNoUnits at 7 to
    ''' chngerrScenarioNotFound at 9.
    ''' </summary>
    Enum ChangeObjErrorEnum
        chngerrNone = 0
        chngerrObjNotFound = 1
        chngerrInvalidParamID = 2
        chngerrParamConflict = 3
        chngerrParamValueInvalid = 4
        chngerrChangeTypeInvalid = 5
        chngerrExcelDataInvalid = 6
        chngerrParamNoUnits = 7
        chngerrScenarioNotFound = 9
        chngerrScenarioNotUnique = 10
    End Enum

    Structure OutputDisplayStruct
        Dim ParamID As Integer
        Dim OutputDisplayUnits As String
        Dim GridColumn As Integer
        Dim TransMaxMinGridCol As Integer
    End Structure
	

	

    Structure JctDeltaType
        Dim DeltaType As Integer
        Dim JctDeltaUnits As String
        Dim UpJct As Integer
        Dim DownJct As Integer
    End Structure
	

    Structure AddLossType
        Dim LossName() As String
        ''' <summary>
        ''' ReDim without Preserve allocates LossName(0 To 7), eight elements that are all Nothing,
        ''' and discards any names already held. POINTSTYPE numbers the categories 1 to 7, so index
        ''' 0 lies outside that numbering.
        ''' </summary>
        Sub Initialize()
            '--- set array size
            ReDim LossName(7)
        End Sub
    End Structure

    ' The add-loss categories of AddLossType.LossName, numbered 1 to 7 in the order they are
    ' written out.
    Enum POINTSTYPE
        ''' <summary>
        ''' Only BEND is given a value and the rest follow by one, so VALVE is 2 and OTHER is 7, the
        ''' top index LossName(7) allows.
        ''' </summary>
        BEND = 1
        VALVE
        CHECKVALVE
        ORIFICE
        AREACHANGE
        ENTRANCE
        OTHER
    End Enum

    ''' <summary>
    ''' ScenarioColors has no bounds in its declaration and stays Nothing until ReDim sizes it, with
    ''' NumScenarioColors kept beside it as a separate count.
    ''' </summary>
    Structure ModelDataPref
        Dim MDDisplayType As MDDisplayTypeEnum
        Dim NumScenarioColors As Integer
        Dim ScenarioColors() As System.Drawing.Color
        Dim DataChangeType As Integer
        Dim DataChangeColor As System.Drawing.Color
        Dim HeaderColor As System.Drawing.Color
        Dim FixedColColor As System.Drawing.Color
        Dim ShowGridsBW As Boolean
        Dim PipeElevStyle As Integer
        Dim ShowJctRawData As Integer
        Dim ShowDesignAlerts As Integer
        Dim ShowForceSets As Integer
        Dim IncludeBillOfMaterials As Integer
        Dim ShowJctConnectors As Boolean
    End Structure

    ''' <summary>
    ''' A pipe's friction method (RoughnessType), numbered as PIPEMOD.GetRoughText names them:
    ''' Colebrook-White works from the absolute roughness (0), Hazen-Williams (also written
    ''' Williams-Hazen) is 3 and an explicit friction factor 4. Manning (10, as the pipe form's
    ''' friction types number it), Kozeny-Carman, modified Williams-Hazen and user defined follow
    ''' after the program's own methods; GetRoughText has no text for 11 to 13.
    ''' </summary>
    Public Enum RoughnessTypeEnum
        ColebrookWhite = 0
        HazenWilliams = 3
        ''' <summary>
        ''' Two names with the same value are interchangeable, so RoughnessTypeEnum.WilliamsHazen =
        ''' RoughnessTypeEnum.HazenWilliams is True.
        ''' </summary>
        WilliamsHazen = 3
        FrictionFactor = 4
        Manning = 10
        KozenyCarmen = 11
        WilliamsHazenModified = 12
        UserDefined = 13
    End Enum

    Friend Enum OutputParamGroupEnum
        ''' <summary>
        ''' The values run without gaps from 0 to 22. For the Pipe, Slurry, Jct, Pmp, Hex, Valve and
        ''' Tank groups, the transient group is the steady one plus one (paramGroupJct 6,
        ''' paramGroupJctTransient 7), while paramGroupPipeHT (2) and paramGroupPipeSizing (5) sit
        ''' outside those pairs.
        ''' </summary>
        paramGroupPipe = 0
        paramGroupPipeTransient = 1
        paramGroupPipeHT = 2 'replaced paramGroupPipeTemperature
        paramGroupSlurry = 3
        paramGroupSlurryTransient = 4
        paramGroupPipeSizing = 5
        paramGroupJct = 6
        paramGroupJctTransient = 7
        paramGroupPmpSmry = 8
        paramGroupPmpTransient = 9
        paramGroupHexSmry = 10
        paramGroupHexTransient = 11
        paramGroupValveSmry = 12
        paramGroupValveTransient = 13
        paramGroupTankSmry = 14
        paramGroupTankTransient = 15
        paramGroupPipeDR = 16
        paramGroupJctDR = 17
        paramGroupPmpDR = 18
        paramGroupVlvDR = 19
        'Adding group for forces.
        paramGroupForces = 20
        paramGroupPipeSpecial = 21
        paramGroupJctSpecial = 22
    End Enum

End Module
