' Holds the program-wide state and vocabulary that the forms and solver code share. This covers
' form references, model object arrays, selection lists, license and add-on module flags, batch
' and valve-sizing variables, and the enums and constants that name solver options, output
' columns, unit kinds and Windows API values. Module members can be read and changed from anywhere
' in the project, and nothing here orders those writes, so each value is whatever the last caller
' left. The output-parameter enums number their members from 1 so that the highest value equals
' the matching NUM_ count constant, and many option enums end with a Max or Last member that gives
' a loop bound. The four routines at the end load two shared image lists once, turn a location
' value into display text, and report whether the main window has automated sizing switched on.
Option Strict Off
Option Explicit On

Imports AFTLib.General
Imports AFTLib.Chempak

Imports MatLibArrow6


''' <summary>
''' As a VB module, every member is Shared and, when Public, reachable without qualification. Fields
''' with initializers (the New objects, colors, True and False defaults) are set by the module's
''' type initializer before any code reads them. Fields without initializers start at Nothing, 0 or
''' False.
''' </summary>
Module GlobalMod
    ''' <summary>
    ''' Declared without New, so this is Nothing until some routine assigns an instance.
    ''' </summary>
    Public CrcTest As clsCrc
    ''' <summary>
    ''' GroupTestMode starts True and AllowGeneralScenarioGroups starts False. Both are plain
    ''' fields, so any caller can change them at run time and later readers see the new value.
    ''' </summary>
    Public GroupTestMode As Boolean = True
    Public AllowGeneralScenarioGroups As Boolean = False
    Public PreviousPipeTag As Integer
    Public HelpFilePath As String
    Public MaxAllowedPipes As Integer
    Public MaxAllowedJcts As Integer
    Public CTMINPad As Single
    ''' <summary>
    ''' A shared color initialized once to PaleGreen. It is a field rather than a constant, so code
    ''' can reassign it and every later reader picks up the change.
    ''' </summary>
    Public OptionalColor As System.Drawing.Color = System.Drawing.Color.PaleGreen
    ''' <summary>
    ''' Starts False when the module initializes. Being a plain Boolean, it only changes when some
    ''' caller sets it.
    ''' </summary>
    Public ModelSavedFlag As Boolean
    ''' <summary>
    ''' These four highest-index counters start at 0. This file never sets them or ties them to the
    ''' lengths of PipeObj, JctObj or the other arrays.
    ''' </summary>
    Public MaxPipeIndex As Integer
    Public MaxJctIndex As Integer
    Public MaxImageIndex As Integer
    Public MaxWSLabelIndex As Integer
    ''' <summary>
    ''' Each count pairs with the array of the same kind declared just below (pipes, junctions,
    ''' annotations). The arrays start as Nothing, so a count of 0 is the only state that needs no
    ''' array at all.
    ''' </summary>
    Public NumberSelectedPipes As Integer
    Public NumberSelectedJunctions As Integer
    Public NumberSelectedAnnotations As Integer
    ''' <summary>
    ''' Declared without bounds, so each array is Nothing until ReDim. UBound or Length on it throws
    ''' until then, and the count fields above are the only record of how many entries are meant to
    ''' be in use.
    ''' </summary>
    Public SelectPipeArray() As Integer
    Public SelectJctArray() As Integer
    Public SelectAnnotationArray() As Integer
    ''' <summary>
    ''' FORMMDI and FORMMenus share the MDI_Form type and may point at one instance or two.
    ''' IsAutomatedSizingUsedAny reads FORMMDI only, and treats Nothing there as no sizing.
    ''' </summary>
    Public FORMMDI As MDI_Form
    ''' <summary>
    ''' Unlike the form fields around it, which start as Nothing, this one is created with New by
    ''' the module initializer. Code can therefore use it without first checking for Nothing.
    ''' </summary>
    Public FORMMDIControls As New MDIControls()
    Public FORMMenus As MDI_Form
    ''' <summary>
    ''' Each form field is an ordinary reference that starts as Nothing. Reading a member through it
    ''' before a form is assigned raises a NullReferenceException.
    ''' </summary>
    Public FORMWorkspace As WorkspaceForm
    Public FORMInput As InputForm
    Public FORMOutput As OutputForm
    Public FormChecklist As CheckListForm
    Public FormOverview As WrkspaceOV
    Public FormGraphTabber As GraphTabber
    ''' <summary>
    ''' FORMGraph and FORMGraphChild are both GraphForm fields, so two graph windows can be
    ''' referenced at the same time through separate names.
    ''' </summary>
    Public FORMGraph As GraphForm
    Public FORMGraphChild As GraphForm
    Public FORMGraphData As GraphDataForm
    Public FORMGraphFormatting As GraphFormattingForm
    Public FORMVisual As VisualForm
    Public FORMIterate As IterateForm
    Public FormPopUpDisplay As PopupDisplayForm
    Public FormBatchManager As BatchManagerForm
    ''' <summary>
    ''' Both fields hold CancelForm instances, so one form type serves two separately held windows.
    ''' </summary>
    Public FormCancelGlobal As CancelForm
    Public FormGlobalMesssage As CancelForm
    ''' <summary>
    ''' Created by the module initializer as soon as the module is first used, so a
    ''' SizingConfigPanelForm object exists even if sizing is never opened.
    ''' </summary>
    Public FORMSizingPanel As New SizingConfigPanelForm()
    Public LastUserOptionSelected As String
    ''' <summary>
    ''' NumStoredWarnings counts the entries of StoredWarnings in use, and the array stays Nothing
    ''' until ReDim. Friend limits both to this assembly.
    ''' </summary>
    Friend NumStoredWarnings As Integer
    Friend StoredWarnings() As StoredWarningStruct
    Friend VacValveMgsShown As Boolean

    ''' <summary>
    ''' A reference type nested in the module, with no constructor or methods. NumFlowPoints sits
    ''' beside five Single arrays that are Nothing until sized, and only the code that fills an
    ''' instance keeps that count and the array lengths in step.
    ''' </summary>
    Public Class PumpStationClass
        ''' <summary>
        ''' Four Integer indices that default to 0 when an instance is created. Nothing in the class
        ''' tells 0-as-unset apart from an index of 0.
        ''' </summary>
        Friend PumpJctIndex As Integer
        Friend GroupIndex As Integer
        Friend InletJctIndex As Integer
        Friend OutletJctIndex As Integer
        Friend NumFlowPoints As Integer
        ''' <summary>
        ''' FlowPoint, PipingdH, dEGL, PumpdH and SystemdH are parallel arrays, so one position in
        ''' each refers to the same flow point.
        ''' </summary>
        Friend FlowPoint() As Single
        Friend PipingdH() As Single
        Friend dEGL() As Single
        Friend PumpdH() As Single
        Friend SystemdH() As Single
        ''' <summary>
        ''' Starts as Nothing on each new instance of the class.
        ''' </summary>
        Friend PumpStationPipingdP As CRawDataSet
    End Class
    
    ''' <summary>
    ''' A Structure is a value type. Reading an ActionItem out of an array or list gives a copy, so
    ''' changing that copy leaves the stored element as it was until the copy is written back.
    ''' </summary>
    Friend Structure ActionItem
        Public Description As String
        Public Details As String
        ''' <summary>
        ''' These five Boolean switches all default to False in a new ActionItem, so every option is
        ''' off unless set.
        ''' </summary>
        Public ShowMoreInfo As Boolean
        Public ShowDoItForMe As Boolean
        Public ShowOptionButton As Boolean
        Public ShowTopBorder As Boolean
        Public SetAsDefaultChoice As Boolean
        Public HelpTopicID As Integer
        Public MoreInfoString As String
        Public DoItConfirmMsg As String
    End Structure
    
    ''' <summary>
    ''' Three ways of setting ambient pressure, numbered 0 to 2. ConstantPressure, at 0, is what a
    ''' field of this type holds before assignment.
    ''' </summary>
    Public Enum AmbientPressureVariationEnum
        ConstantPressure = 0
        SubZeroDensity = 1
        UseTable = 2
    End Enum
    
    ''' <summary>
    ''' AnimationModeNotUsed is 0, so a new field of this type starts in that state. The other five
    ''' values run 1 to 5 in the order listed.
    ''' </summary>
    Public Enum AnimationModeEnum
        AnimationModeNotUsed = 0
        AnimationModeInitialize = 1
        AnimationModePlay = 2
        AnimationModePause = 3
        AnimationModeStop = 4
        AnimationModeTerminate = 5
    End Enum
    
    ''' <summary>
    ''' AreaChngAngleConical is 0 and is the default of a new field. Abrupt is 1 and User is 2.
    ''' </summary>
    Public Enum AreaChngAngleEnum
        AreaChngAngleConical = 0
        AreaChngAngleAbrupt = 1
        AreaChngAngleUser = 2
    End Enum
    
    ''' <summary>
    ''' AreaChngNA is 0, so a field that was never set reads as neither expansion nor contraction.
    ''' </summary>
    Public Enum AreaChngEnum
        AreaChngNA = 0
        AreaChngExpansion = 1
        AreaChngContraction = 2
    End Enum
    
    ''' <summary>
    ''' AutoVaryPhase180Deg is 1 and AutoVaryPhase45Deg is 2, so the values do not rise with the
    ''' angle in the names. Compare members, not their numbers. AutoVaryValvePhase, further down,
    ''' stores these values as plain Integers.
    ''' </summary>
    Public Enum AutoVaryPhaseEnum
        AutoVaryPhaseInPhase = 0
        AutoVaryPhase180Deg = 1
        AutoVaryPhase45Deg = 2
        AutoVaryPhase90Deg = 3
        AutoVaryPhase135Deg = 4
    End Enum
    
    ''' <summary>
    ''' baseareaMax is 5, equal to baseareaDownstreamReduced, so a loop from 0 to baseareaMax covers
    ''' the six lowercase members and none of the aliases numbered 6 to 9 that follow.
    ''' </summary>
    Public Enum BaseAreaTypeEnum
        baseareaUpstream = 0
        baseareaDownstream = 1
        baseareaUserArea = 2
        baseareaUserDiameter = 3
        baseareaUpstreamReduced = 4
        baseareaDownstreamReduced = 5
        baseareaMax = 5
        ''' <summary>
        ''' The names the junction forms use: the user's area or diameter as above, the smaller or
        ''' larger of the two connected pipes' areas, and the reduced areas (the smaller pipe's, or
        ''' half way between the two).
        ''' </summary>
        BaseAreaTypeUser = 2
        BaseAreaTypeDiameter = 3
        ''' <summary>
        ''' BaseAreaTypeMin and BaseAreaTypeSmaller both hold 6, and Max and Larger both hold 7.
        ''' Enum.ToString or the debugger may show either name for such a value, so compare
        ''' numerically rather than by text.
        ''' </summary>
        BaseAreaTypeMin = 6
        BaseAreaTypeMax = 7
        BaseAreaTypeSmaller = 6
        BaseAreaTypeLarger = 7
        baseAreaTypeReducedMinArea = 8
        baseAreaTypeReducedAreaHalfWay = 9
    End Enum
    
    ''' <summary>
    ''' SelectedScenarios is 0, so BatchRunTypeSelected, declared further down without an
    ''' initializer, starts as SelectedScenarios.
    ''' </summary>
    Public Enum BatchRunTypeEnum
        SelectedScenarios = 0
        ProjectFileList = 1
        AutomaticVariation = 2
    End Enum
    
    ''' <summary>
    ''' CVFailedNot is 0 and means no failure. Values 1 to 3 are inlet causes, 4 to 6 are the
    ''' matching outlet causes, and 7 is the sonic fully-open case.
    ''' </summary>
    Public Enum CVFailedCause
        CVFailedNot = 0
        CVFailedInletAddPressureNeeded = 1
        CVFailedInletBacklowPressureDrops = 2
        CVFailedInletBacklowAddPressureNeeded = 3
        CVFailedOutletAddPressureNeeded = 4
        CVFailedOutletBackflowPressureDrops = 5
        CVFailedOutletBackflowAddPressureNeeded = 6
        CVFailedSonicWhenFullyOpen = 7
    End Enum
    
    ''' <summary>
    ''' checkListMax is 8, equal to checkListSectionPipes. checkListPFAParameters is 9, so a loop
    ''' bounded by checkListMax stops before reaching it.
    ''' </summary>
    Public Enum ChecklistEnum
        checkListSolutionControl = 0
        checkListOutputControl = 1
        checkListSystemProperties = 2
        checkListDefinePipesJcts = 3
        checkListOptimizationControl = 4
        checkListTransientControl = 5
        checkListCostSettings = 6
        checkListGSCSettings = 7
        checkListSectionPipes = 8
        checkListMax = 8
        checkListPFAParameters = 9
    End Enum
    
    ''' <summary>
    ''' UNCHOKED is 0, so a new field of this type starts unchoked. The choked kinds run 1 to 3, and
    ''' 4 is set apart for the case named in the comment below.
    ''' </summary>
    Public Enum ChokeParams
        UNCHOKED = 0
        CHOKE_DEPENDENT = 1
        CHOKED_REGULAR = 2
        CHOKE_UNIQUE = 3
        ' Exception for choked flows greater than area chng limit 
        SET_FLOW_EXCEEDS_CHOKED_FLOW = 4
    End Enum
    
    ''' <summary>
    ''' CriticalPressureNA is 0, so a field left unset reads as not applicable rather than above or
    ''' below.
    ''' </summary>
    Public Enum CriticalPressureEnum
        CriticalPressureNA = 0
        CriticalPressureAbove = 1
        CriticalPressureBelow = 2
    End Enum
    
    ''' <summary>
    ''' DiameterTypeMax is 1, equal to TYPE_DIAMETER, so a loop from 0 to DiameterTypeMax covers
    ''' both the area and the diameter form.
    ''' </summary>
    Public Enum DiameterTypeEnum
        TYPE_AREA = 0
        TYPE_DIAMETER = 1
        DiameterTypeMax = 1
    End Enum
    
    ''' <summary>
    ''' Numbering starts at 1, so a field of this type left at its default 0 matches no member. A
    ''' Select Case over it falls to Case Else or to no branch at all.
    ''' </summary>
    Public Enum EnthalpyModelEnum
        EnthalpyModelReference = 1
        EnthalpyModelGeneralized = 2
        EnthalpyModelTable = 3
        EnthalpyModelSteamTables = 4
        EnthalpyModelChempak = 5
    End Enum
    
    ''' <summary>
    ''' FlowTypeMax is 4, equal to TYPE_8VD, so loops from 0 to FlowTypeMax visit all five flow
    ''' forms.
    ''' </summary>
    Public Enum FlowTypeEnum
        TYPE_VOLFLOW = 0
        TYPE_MASSFLOW = 1
        TYPE_VELOCITY = 2
        TYPE_REYNOLDS = 3
        TYPE_8VD = 4
        FlowTypeMax = 4
    End Enum
    
    ''' <summary>
    ''' Numbered 0 to 4. The five Force...String constants near the end of the module list the same
    ''' kinds in the same order, so the value can also serve as the position in that list.
    ''' </summary>
    Public Enum ForceNodeTypeEnum
        ForceNodeTypeDifference = 0
        ForceNodeTypePoint = 1
        ForceNodeTypeDifferenceMultPipes = 2
        ForceNodeTypeDifferenceExit = 3
        ForceNodeTypeDifferenceExitMultPipes = 4
    End Enum
    
    ''' <summary>
    ''' Members run 1 to 16 with forcesumoutputLast equal to 16. That matches NUM_FORCE_SUM_OUT, so
    ''' the count constant and Last agree on the highest column.
    ''' </summary>
    Public Enum ForceSumOutputEnum
        forcesumoutputForceSetName = 1
        forcesumoutputMaxAbsForce = 2
        forcesumoutputMaxAbsForceTime = 3
        forcesumoutputMaxPositiveForce = 4
        forcesumoutputMaxPositiveForceTime = 5
        forcesumoutputMaxNegativeForce = 6
        forcesumoutputMaxNegativeForceTime = 7
        forcesumoutputMinForce = 8
        forcesumoutputMinForceTime = 9
        forcesumoutputAvgForce = 10
        forcesumoutputRMS = 11
        forcesumoutputFromNode = 12
        forcesumoutputFromNodeStation = 13
        forcesumoutputToNode = 14
        forcesumoutputToNodeStation = 15
        forcesumoutputPeaktoPeak = 16
        forcesumoutputLast = 16
    End Enum
    
    ''' <summary>
    ''' Print is 0, so an unset field of this type reads as Print.
    ''' </summary>
    Public Enum FormatOutputEnum
        Print = 0
        Export = 1
        SaveText = 2
        SaveTextAs = 3
    End Enum
    
    ''' <summary>
    ''' Each GSCGoal and GSCVar enum numbers its members from 0 and closes with a Max member equal
    ''' to its last real value. For example, GSCGoalBranchMax is 6, the value of
    ''' GSCGoalBranchTemperature, so For i = 0 To GSCGoalBranchMax visits each member once.
    ''' </summary>
    Public Enum GSCGoalBranchEnum
        GSCGoalBranchVolFlow = 0
        GSCGoalBranchMassFlow = 1
        GSCGoalBranchPressureStagnation = 2
        GSCGoalBranchPressureStatic = 3
        GSCGoalBranchEGL = 4
        GSCGoalBranchHGL = 5
        GSCGoalBranchTemperature = 6
        GSCGoalBranchMax = 6
    End Enum
    
    ''' <summary>
    ''' The Kv goal is 11, after Temperature at 10, and GSCGoalControlValveMax is also 11, so both
    ''' are inside the Max bound.
    ''' </summary>
    Public Enum GSCGoalControlValveEnum
        GSCGoalControlValveVolFlow = 0
        GSCGoalControlValveMassFlow = 1
        GSCGoalControlValvePressureStagnation = 2
        GSCGoalControlValvePressureStatic = 3
        GSCGoalControlValveEGL = 4
        GSCGoalControlValveHGL = 5
        GSCGoalControlValvePressureLoss = 6
        GSCGoalControlValveHeadLoss = 7
        GSCGoalControlValveCv = 8
        GSCGoalControlValveOpenPct = 9
        GSCGoalControlValveTemperature = 10
        GSCGoalControlValveKv = 11
        GSCGoalControlValveMax = 11
    End Enum
    
    ''' <summary>
    ''' Only two goals, 0 and 1, with GSCGoalDeadEndMax equal to 1.
    ''' </summary>
    Public Enum GSCGoalDeadEndEnum
        GSCGoalDeadEndPressureStagnation = 0
        GSCGoalDeadEndEGL = 1
        GSCGoalDeadEndMax = 1
    End Enum
    
    Public Enum GSCGoalFlowAssignedEnum
        GSCGoalFlowAssignedPressureStagnation = 0
        GSCGoalFlowAssignedPressureStatic = 1
        GSCGoalFlowAssignedEGL = 2
        GSCGoalFlowAssignedHGL = 3
        GSCGoalFlowAssignedMax = 3
    End Enum
    
    ''' <summary>
    ''' Here Temperature is 4 and EGL is 5, whereas in GSCGoalBranchEnum EGL is 4 and Temperature is
    ''' 6. The same quantity therefore carries different numbers in different goal enums, and a
    ''' value from one cannot be read as another.
    ''' </summary>
    Public Enum GSCGoalGeneralJctEnum
        GSCGoalGeneralJctVolFlow = 0
        GSCGoalGeneralJctMassFlow = 1
        GSCGoalGeneralJctPressureStagnation = 2
        GSCGoalGeneralJctPressureStatic = 3
        GSCGoalGeneralJctTemperature = 4
        GSCGoalGeneralJctEGL = 5
        GSCGoalGeneralJctHGL = 6
        GSCGoalGeneralJctMax = 6
    End Enum
    
    ''' <summary>
    ''' Five group-sum goals numbered 0 to 4, with GSCGoalGroupSumMax equal to
    ''' GSCGoalGroupSumHeatRateIn.
    ''' </summary>
    Public Enum GSCGoalGroupSumEnum
        GSCGoalGroupSumVolFlow = 0
        GSCGoalGroupSumMassFlow = 1
        GSCGoalGroupSumPressureDropFriction = 2
        GSCGoalGroupSumHeadLoss = 3
        GSCGoalGroupSumHeatRateIn = 4
        GSCGoalGroupSumMax = 4
    End Enum
    
    ''' <summary>
    ''' HeatRate comes first at 0 here, so the pressure and flow goals sit one place later than in
    ''' GSCGoalBranchEnum.
    ''' </summary>
    Public Enum GSCGoalHexEnum
        GSCGoalHexHeatRate = 0
        GSCGoalHexVolFlow = 1
        GSCGoalHexMassFlow = 2
        GSCGoalHexPressureStagnation = 3
        GSCGoalHexPressureStatic = 4
        GSCGoalHexTemperature = 5
        GSCGoalHexEGL = 6
        GSCGoalHexHGL = 7
        GSCGoalHexMax = 7
    End Enum
    
    ''' <summary>
    ''' The largest goal list: 28 members from 0 to 27, with GSCGoalPipeMax equal to
    ''' GSCGoalPipeOuterSurfTemp at 27.
    ''' </summary>
    Public Enum GSCGoalPipeEnum
        GSCGoalPipeVolFlow = 0
        GSCGoalPipeMassFlow = 1
        GSCGoalPipeVelocity = 2
        GSCGoalPipePressureStagnation = 3
        GSCGoalPipePressureStatic = 4
        GSCGoalPipePressureStaticMaximum = 5
        GSCGoalPipePressureStaticMinimum = 6
        GSCGoalPipeEGL = 7
        GSCGoalPipeHGL = 8
        GSCGoalPipePressureDropFriction = 9
        GSCGoalPipePressureGradientTotal = 10
        GSCGoalPipeHeadLoss = 11
        GSCGoalPipeHeadGradientTotal = 12
        GSCGoalPipeTemperature = 13
        GSCGoalPipeTemperatureLoss = 14
        GSCGoalPipeWallTemp = 15
        GSCGoalPipeHeatRate = 16
        GSCGoalPipeTemperatureStatic = 17
        GSCGoalPipeTemperatureLossStatic = 18
        GSCGoalPipeReynoldsNumber = 19
        GSCGoalPipeEnthalpyStagnation = 20
        GSCGoalPipeEnthalpyStatic = 21
        GSCGoalPipeMachNumber = 22
        GSCGoalPipeInsulation1SurfaceTemp = 23
        GSCGoalPipeInsulation2SurfaceTemp = 24
        GSCGoalPipeInsulation3SurfaceTemp = 25
        GSCGoalPipeDegreesSuperheat = 26
        GSCGoalPipeOuterSurfTemp = 27
        GSCGoalPipeMax = 27
    End Enum
    
    ''' <summary>
    ''' Two goals, 0 and 1. The same shape recurs in the spray and tank goal enums below, each of
    ''' whose Max is 1.
    ''' </summary>
    Public Enum GSCGoalPressureKnownEnum
        GSCGoalPressureKnownVolFlowTotalIn = 0
        GSCGoalPressureKnownMassFlowTotalIn = 1
        GSCGoalPressureKnownMax = 1
    End Enum
    
    ''' <summary>
    ''' Twelve pump goals from 0 to 11. The two NPSH margin forms take the last two values, 10 and
    ''' 11.
    ''' </summary>
    Public Enum GSCGoalPumpEnum
        GSCGoalPumpVolFlow = 0
        GSCGoalPumpMassFlow = 1
        GSCGoalPumpPressureStagnation = 2
        GSCGoalPumpPressureStatic = 3
        GSCGoalPumpEGL = 4
        GSCGoalPumpHGL = 5
        GSCGoalPumpPressureRise = 6
        GSCGoalPumpHeadRise = 7
        GSCGoalPumpPowerOverall = 8
        GSCGoalPumpTemperature = 9
        GSCGoalPumpNPSHMarginAbsolute = 10
        GSCGoalPumpNPSHMarginRatio = 11
        GSCGoalPumpMax = 11
    End Enum
    
    Public Enum GSCGoalSprayEnum
        GSCGoalSprayVolFlowTotalOut = 0
        GSCGoalSprayMassFlowTotalOut = 1
        GSCGoalSprayMax = 1
    End Enum
    
    Public Enum GSCGoalTankEnum
        GSCGoalTankVolFlowTotalIn = 0
        GSCGoalTankMassFlowTotalIn = 1
        GSCGoalTankMax = 1
    End Enum
    
    ''' <summary>
    ''' The tee/wye and three-way valve goal enums share the same five values in the same order, 0
    ''' to 4, each with Max equal to 4.
    ''' </summary>
    Public Enum GSCGoalTeeWyeEnum
        GSCGoalTeeWyePressureStagnation = 0
        GSCGoalTeeWyePressureStatic = 1
        GSCGoalTeeWyeEGL = 2
        GSCGoalTeeWyeHGL = 3
        GSCGoalTeeWyeTemperature = 4
        GSCGoalTeeWyeMax = 4
    End Enum
    
    Public Enum GSCGoalThreeWayValveEnum
        GSCGoalThreeWayValvePressureStagnation = 0
        GSCGoalThreeWayValvePressureStatic = 1
        GSCGoalThreeWayValveEGL = 2
        GSCGoalThreeWayValveHGL = 3
        GSCGoalThreeWayValveTemperature = 4
        GSCGoalThreeWayValveMax = 4
    End Enum
    
    ''' <summary>
    ''' A single member, so GSCVarBranchMax is 0 and a loop from 0 to Max runs once.
    ''' </summary>
    Public Enum GSCVarBranchEnum
        GSCVarBranchFlow = 0
        GSCVarBranchMax = 0
    End Enum
    
    ''' <summary>
    ''' Loss is 0 and CdA is 1, the same pair as the general component, relief valve and venturi
    ''' variable enums below.
    ''' </summary>
    Public Enum GSCVarCheckValveEnum
        GSCVarCheckValveLoss = 0
        GSCVarCheckValveCdA = 1
        GSCVarCheckValveMax = 1
    End Enum
    
    ''' <summary>
    ''' One member at 0. GSCVarControlValveMax is 0, so a loop runs once.
    ''' </summary>
    Public Enum GSCVarControlValveEnum
        GSCVarControlValveSetpoint = 0
        GSCVarControlValveMax = 0
    End Enum
    
    Public Enum GSCVarFlowAssignedEnum
        GSCVarFlowAssignedFlow = 0
        GSCVarFlowAssignedElevation = 1
        GSCVarFlowAssignedTemperature = 2
        GSCVarFlowAssignedMax = 2
    End Enum
    
    Public Enum GSCVarGenCompEnum
        GSCVarGenCompLoss = 0
        GSCVarGenCompCdA = 1
        GSCVarGenCompMax = 1
    End Enum
    
    ''' <summary>
    ''' Nine heat exchanger variables, 0 to 8, with GSCVarHexMax equal to
    ''' GSCVarHexSecondaryInletTemp.
    ''' </summary>
    Public Enum GSCVarHexEnum
        GSCVarHexLossFactor = 0
        GSCVarHexHeatRate = 1
        GSCVarHexDischargeTemp = 2
        GSCVarHexTempRise = 3
        GSCVarHexEnthalpyRise = 4
        GSCVarHexHeatTransferArea = 5
        GSCVarHexOverallU = 6
        GSCVarHexSecondaryFlow = 7
        GSCVarHexSecondaryInletTemp = 8
        GSCVarHexMax = 8
    End Enum
    
    ''' <summary>
    ''' GSCVarOrificeCdASonicAndSubsonic is 4, the last value and equal to GSCVarOrificeMax.
    ''' </summary>
    Public Enum GSCVarOrificeEnum
        GSCVarOrificeDiameter_Area = 0
        GSCVarOrificeLossFactor = 1
        GSCVarOrificeElevation = 2
        GSCVarOrificeCdA = 3
        GSCVarOrificeCdASonicAndSubsonic = 4
        GSCVarOrificeMax = 4
    End Enum
    
    Public Enum GSCVarPipeEnum
        GSCVarPipeDesignFactor = 0
        GSCVarPipeRoughness = 1
        GSCVarPipeScaleFactor = 2
        GSCVarPipeInsulationThickness = 3
        GSCVarPipeMax = 3
    End Enum
    
    Public Enum GSCVarPressureAssignedEnum
        GSCVarPressureAssignedPressure = 0
        GSCVarPressureAssignedElevation = 1
        GSCVarPressureAssignedTemperature = 2
        GSCVarPressureAssignedMax = 2
    End Enum
    
    ''' <summary>
    ''' PressureRise is 5, after Setpoint at 4, and GSCVarPumpMax is 5, so all six pump variables
    ''' fall inside the bound.
    ''' </summary>
    Public Enum GSCVarPumpEnum
        GSCVarPumpSpeed = 0
        GSCVarPumpFlow = 1
        GSCVarPumpHeadRise = 2
        GSCVarPumpImpeller = 3
        GSCVarPumpSetpoint = 4
        GSCVarPumpPressureRise = 5
        GSCVarPumpMax = 5
    End Enum
    
    Public Enum GSCVarReliefValveEnum
        GSCVarReliefValveLoss = 0
        GSCVarReliefValveCdA = 1
        GSCVarReliefValveMax = 1
    End Enum
    
    Public Enum GSCVarScreenEnum
        GSCVarScreenArea = 0
        GSCVarScreenLossFactor = 1
        GSCVarScreenCdA = 2
        GSCVarScreenMax = 2
    End Enum
    
    ''' <summary>
    ''' Six spray variables, 0 to 5. GSCVarSprayCdA is last and equals GSCVarSprayMax.
    ''' </summary>
    Public Enum GSCVarSprayEnum
        GSCVarSprayArea = 0
        GSCVarSprayK = 1
        GSCVarSprayNumberSprinklers = 2
        GSCVarSprayNumberHoles = 3
        GSCVarSprayElevation = 4
        GSCVarSprayCdA = 5
        GSCVarSprayMax = 5
    End Enum
    
    Public Enum GSCVarTankEnum
        GSCVarTankLiquidLevel = 0
        GSCVarTankPressure = 1
        GSCVarTankTemperature = 2
        GSCVarTankMax = 2
    End Enum
    
    ''' <summary>
    ''' One member at 0, the same shape as GSCVarControlValveEnum.
    ''' </summary>
    Public Enum GSCVarThreeWayValveEnum
        GSCVarThreeWayValveOpenPct = 0
        GSCVarThreeWayValveMax = 0
    End Enum
    
    ''' <summary>
    ''' The valve variables run 0 to 3, with OpenPct last and equal to GSCVarValveMax.
    ''' </summary>
    Public Enum GSCVarValveEnum
        GSCVarValveLoss = 0
        GSCVarValveElevation = 1
        GSCVarValveCdA = 2
        GSCVarValveOpenPct = 3
        GSCVarValveMax = 3
    End Enum
    
    Public Enum GSCVarVenturiEnum
        GSCVarVenturiLoss = 0
        GSCVarVenturiCdA = 1
        GSCVarVenturiMax = 1
    End Enum
    
    ''' <summary>
    ''' Only the first member is given a value, so the rest count up by one.
    ''' GraphProfileTemperatureStatic is 16, GraphProfileVelocity is 18 and
    ''' GraphProfileTemperatureOuterSurf is 23, making 24 profile kinds.
    ''' </summary>
    Public Enum GraphProfileEnum
        GraphProfileCompressibilityFactor = 0
        GraphProfileConductivity
        GraphProfileConvectionCoefficientInternal
        GraphProfileConvectionCoefficientOverall
        GraphProfileDensityStagnation
        GraphProfileDensityStatic
        GraphProfileEnthalpyStagnation
        GraphProfileEnthalpyStatic
        GraphProfileFrictionFactor
        GraphProfileMachNumber
        GraphProfileMassFlowrate
        GraphProfilePressureStagnation
        GraphProfilePressureStatic
        GraphProfileReynoldsNumber
        GraphProfileSpecificHeat
        GraphProfileTemperatureStagnation
        GraphProfileTemperatureStatic
        GraphProfileTemperatureWall
        GraphProfileVelocity
        GraphProfileVelocitySonic
        GraphProfileViscosity
        GraphProfileVolumetricFlowrate
        GraphProfileResidenceTime
        GraphProfileTemperatureOuterSurf
    End Enum
    
    ''' <summary>
    ''' Values 1 to 10 form one series, and the three ...Constants members take the separate values
    ''' 100, 200 and 300. gridDataTypeEfficiencyParameter (9) and gridDataTypeEfficiencyType (10)
    ''' are listed last but still sit in the low series.
    ''' </summary>
    Public Enum GridDataType
        gridDataTypeFlowParameter = 1
        gridDataTypeFlowUnits = 2
        gridDataTypePressureParameter = 3
        gridDataTypePressureUnits = 4
        gridDataTypePowerParameter = 5
        gridDataTypePowerUnits = 6
        gridDataTypeCvKvParameter = 7
        gridDataTypeCvKvUnits = 8
        GridDataTypeLossConstants = 100
        GridDataTypeNPSHConstants = 200
        GridDataTypeEfficiencyConstants = 300
        gridDataTypeEfficiencyParameter = 9
        gridDataTypeEfficiencyType = 10
    End Enum
    
    ''' <summary>
    ''' GridSelectAll is -1, so the default 0 of a new field means GridSelectNone. ListSelectEnum
    ''' repeats these six values exactly.
    ''' </summary>
    Public Enum GridSelectEnum
        GridSelectAll = -1
        GridSelectNone = 0
        GridSelectInvert = 1
        GridSelectWorkspacePipes = 2
        GridSelectWorkspaceJcts = 3
        GridSelectSpecial = 4
    End Enum
    
    Public Enum GridTypeEnum
        GridTypeRectangular = 0
        GridTypeStaggered = 1
    End Enum
    
    ''' <summary>
    ''' Six members numbered 0 to 5. Adiabatic is 0, so it is the value an unset field of this type
    ''' holds.
    ''' </summary>
    Public Enum HT
        Adiabatic = 0
        Isothermal = 1
        Convection = 2
        HeatFlux = 3
        FixedHeatRate = 4
        Convection_HeatFlux = 5
    End Enum
    
    ''' <summary>
    ''' Numbered 1 to 6 in the order listed, with no member at 0.
    ''' </summary>
    Public Enum HTResistEnum
        htresistanceFluidInternal = 1
        htresistancePipeWall = 2
        htresistanceInsulation1 = 3
        htresistanceInsulation2 = 4
        htresistanceInsulation3 = 5
        htresistanceExternal = 6
    End Enum
    
    ''' <summary>
    ''' HexLast is 12, equal to HexHeatInVariable, so a loop from 0 to HexLast covers all thirteen
    ''' kinds.
    ''' </summary>
    Public Enum HexEnum
        HexHeatInConstant = 0
        HexParallelFlow = 1
        HexCounterFlow = 2
        HexCrossFlowBothUnmixed = 3
        HexCrossFlowSystemMixed = 4
        HexCrossFlowSecondaryMixed = 5
        HexShellOnePassTubeTwoPass = 6
        HexControlledDischargeTempStatic = 7
        HexControlledDischargeTempStag = 8
        HexShellTwoPassTubeFourPass = 9
        HexTemperatureStagRise = 10
        HexEnthalpyStagRise = 11
        HexHeatInVariable = 12
        HexLast = 12
    End Enum
    
    ''' <summary>
    ''' Columns run 1 to 66, and the last, OUT_JCT_EQIV_LEN, equals NUM_JCT_OUT. Array slots and
    ''' loops bounded by that constant therefore reach every junction output.
    ''' </summary>
    Public Enum JctOutputParameters
        OUT_JCT_P_IN = 1
        OUT_JCT_P_OUT = 2
        OUT_JCT_PO_IN = 3
        OUT_JCT_PO_OUT = 4
        OUT_JCT_DP = 5
        OUT_JCT_DPO = 6
        OUT_JCT_HGL_IN = 7
        OUT_JCT_HGL_OUT = 8
        OUT_JCT_EGL_IN = 9
        OUT_JCT_EGL_OUT = 10
        OUT_JCT_DH = 11
        OUT_JCT_T_IN = 12
        OUT_JCT_T_OUT = 13
        OUT_JCT_TO_IN = 14
        OUT_JCT_TO_OUT = 15
        OUT_JCT_DTO = 16
        OUT_JCT_H_IN = 17
        OUT_JCT_H_OUT = 18
        OUT_JCT_HO_IN = 19
        OUT_JCT_HO_OUT = 20
        OUT_JCT_DHO = 21
        OUT_JCT_S_IN = 22
        OUT_JCT_S_OUT = 23
        OUT_JCT_SO_IN = 24
        OUT_JCT_SO_OUT = 25
        OUT_JCT_SHO = 26
        OUT_JCT_MASS_FLOW = 27
        OUT_JCT_VOL_FLOW = 28
        OUT_JCT_M_THRU = 29
        OUT_JCT_Q_THRU = 30
        OUT_JCT_CONC_MASS = 31
        OUT_JCT_CONC_MOLE = 32
        OUT_JCT_CONC_VOL = 33
        OUT_JCT_SONIC = 34
        OUT_JCT_HEAT_RATE = 35
        OUT_JCT_ELEV_IN = 36
        OUT_JCT_TYPE = 37
        OUT_JCT_K = 38
        OUT_JCT_PIPE = 39
        OUT_JCT_NAME = 40
        OUT_JCT_STATUS = 41
        OUT_JCT_OPT_CUSTNAME = 42
        OUT_JCT_OPT_COST = 43
        OUT_JCT_OPT_LINK = 44
        OUT_JCT_P_REST = 45
        OUT_JCT_T_REST = 46
        OUT_JCT_H_REST = 47
        OUT_JCT_RHO_REST = 48
        OUT_JCT_V_REST = 49
        OUT_JCT_MACH_REST = 50
        OUT_JCT_ELEV_OUT = 51
        OUT_JCT_DPF = 52
        OUT_JCT_DPG = 53
        OUT_JCT_DSGNFCT = 54
        OUT_JCT_MASS_FLOW_ACC = 55
        OUT_JCT_VOL_FLOW_ACC = 56
        OUT_JCT_M_THRU_ACC = 57
        OUT_JCT_Q_THRU_ACC = 58
        OUT_JCT_MODEL_STATUS = 59
        ' For failed valve transient event 
        OUT_JCT_SOLUTION_STATUS = 60
        ''' <summary>
        ''' From here the values keep counting by one up to 66, so adding a member after
        ''' OUT_JCT_EQIV_LEN also means raising NUM_JCT_OUT.
        ''' </summary>
        OUT_JCT_SPECIAL_COND = 61
        OUT_JCT_STATE = 62
        OUT_JCT_SUB_TYPE = 63
        OUT_JCT_PAMBIENT_IN = 64   ' Ambient pressure 
        OUT_JCT_PAMBIENT_OUT = 65   ' Ambient pressure 
        OUT_JCT_EQIV_LEN = 66
    End Enum
    
    ''' <summary>
    ''' The real junction types are 1 to 29, with MaxJctType equal to 29 and to the
    ''' NumberofJunctionTypes constant further down. The many aliases that follow reuse these
    ''' numbers or sit outside 1 to 29.
    ''' </summary>
    Public Enum JunctionTypeEnum
        
        ''' <summary>
        ''' Every value from 1 to 29 is taken by exactly one of the types listed here.
        ''' </summary>
        BRANCH = 1
        TANK = 2
        FLOW_KNOWN = 3
        PRESSURE_KNOWN = 4
        AREA_CHANGE = 5
        ELBOW = 6
        TEE_AND_WYE = 7
        VALVE = 8
        CONTROL_VALVE = 9
        CHECK_VALVE = 10
        DEAD_END = 11
        ORIFICE = 12
        VENTURI = 13
        SCREEN_LOSS = 14
        HEAT_EXCH = 15
        SPRAY = 16
        PUMP = 17
        JET_PUMP = 18
        VOLUME_BALANCE = 19
        GENCOMP = 20
        RELIEF_VALVE = 21
        GAS_ACCUMULATOR = 22
        LIQUID_ACCUMULATOR = 23
        SURGE_TANK = 24
        VACUUM_VALVE = 25
        SEPARATOR_JCT = 26
        THREE_WAY_VALVE = 27
        WEIR = 28
        TURBINE = 29
        MaxJctType = 29
        ''' <summary>
        ''' Other names the code gives the junction types: "no type" (0), the types of this program
        ''' under the names of the file formats it reads (the codes the window sizing lists), and
        ''' the types of other programs' models, numbered from 101 so that no junction of this
        ''' program takes them.
        ''' </summary>
        Undefined = 0
        NONE = 0
        NO_TYPE = 0
        TypeNONE = 0
        jtUndefined = 0
        Pipe = 0
        ''' <summary>
        ''' Object_To_Hide is -1, the only negative member, and Undefined, NONE, NO_TYPE, TypeNONE,
        ''' jtUndefined and Pipe all share 0.
        ''' </summary>
        Object_To_Hide = -1
        JunctionTypeMax = MaxJctType
        ''' <summary>
        ''' These aliases are defined from the real members rather than from numbers, so they keep
        ''' the same value as their target if that member's number changes.
        ''' </summary>
        jePump = PUMP
        ReliefValveJct = RELIEF_VALVE
        jtypeTEE = TEE_AND_WYE
        jtypeDEADLEG = DEAD_END
        jtypeHEATEX = HEAT_EXCH
        ''' <summary>
        ''' The ..._CODE names reuse numbers already held by real types. For example, FIRE_CODE is
        ''' 12 like ORIFICE, and FIXED_HEAD_CODE and HEAT_EXCHANGER_CODE are both 15 like HEAT_EXCH.
        ''' A stored number alone cannot say which name was meant.
        ''' </summary>
        STANDARD_JCT_CODE = 1
        BLEED_OFF_CODE = 2
        FLOWCHANGE_CODE = 3
        HEAT_INPUT_COOLED_CODE = 4
        DOUBLE_EXPANSION_CODE = 5
        DEADEND_CODE = 6
        CONTROL_VALVE_CODE = 9
        CHECK_VALVE_CODE = 10
        ABANDONED_PIPE_CODE = 11
        FIRE_CODE = 12
        HCLD_CODE = 13
        CONNECTOR_CODE = 14
        FIXED_HEAD_CODE = 15
        ''' <summary>
        ''' Set from HEAT_EXCH rather than written as 15, so it follows that member; it still
        ''' coincides with FIXED_HEAD_CODE just above.
        ''' </summary>
        HEAT_EXCHANGER_CODE = HEAT_EXCH
        VESSEL_CODE = 16
        LIFT_STATION_CODE = 17
        DRAFT_VAPOR_CODE = 18
        DRAFT_VAPOR_BOILER_CODE = 19
        VAPOR_PRODUCTION_CODE = 20
        RELIEF_VALVE_CODE = 21
        FIXED_PRESSURE_CODE = PRESSURE_KNOWN
        REDUCER_CODE = AREA_CHANGE
        ''' <summary>
        ''' These members start at 101, clear of the 1 to 29 range and of the ..._CODE values, which
        ''' stay at 21 or below.
        ''' </summary>
        Inlet = 101
        Outlet = 102
        Control = 103
        FanSimple = 104
        HIDesuper = 105
        BackFlowPreventer = 106
        Damper = 107
        Sprinkler = 108
        FlowSplit = 109
        HandValve = 110
        PRoot = 111
        jtypeBoundary_Condition = 112
        jtypeCROSS = 113
        jtypeAIRCOOLER = 114
        ManualControlValve = 115
        Transition = 116
        Welds = 117
        NodeBreaker = 118
        Stack = 119
    End Enum
    
    ''' <summary>
    ''' Twenty-five groups, 0 to 24, with no Max member. StoredWarningStruct.LangGroup is typed with
    ''' this enum.
    ''' </summary>
    Public Enum LangGroupEnum
        langgroupCONSTRAINTS = 0
        langgroupCOST_INFO = 1
        langgroupGENERAL = 2
        langgroupGRAPH_INFO = 3
        langgroupHEX_INFO = 4
        langgroupTANK_INFO = 5
        langgroupJCT_STATUS = 6
        langgroupJCT_TYPE = 7
        langgroupOPTIMIZATION = 8
        langgroupOVERALL_VALUES = 9
        langgroupPIPE_SPECS = 10
        langgroupPUMP_INFO = 11
        langgroupSOLUTION_INFO = 12
        langgroupSPECIAL_VALVE_INFO = 13
        langgroupSYSTEM_CHECKS = 14
        langgroupSYSTEM_PROPERTIES = 15
        langgroupVALVE_INFO = 16
        langgroupPIPE_TRANS_INFO = 17
        langgroupPIPE_TRANS_GRAPH_INFO = 18
        langgroupJCT_TRANS_INFO = 19
        langgroupEVENT_MESSAGES = 20
        langgroupSTARTUP_CONTROL = 21
        langgroupMENUS = 22
        langgroupRESULTS_DIAGRAM = 23
        langgroupRIGHTS_MANAGEMENT = 24
    End Enum
    
    ''' <summary>
    ''' LiqLevelInitial is 0 and so is the default of an unset field.
    ''' </summary>
    Public Enum LiqLevelEnum
        LiqLevelInitial = 0
        LiqLevelHydro = 1
        LiqLevelAll = 2
    End Enum
    
    ''' <summary>
    ''' Same six values as GridSelectEnum, from -1 to 4. The two enums are distinct types, so moving
    ''' a value between them needs a cast or, with Option Strict Off, an implicit conversion.
    ''' </summary>
    Public Enum ListSelectEnum
        ListSelectAll = -1
        ListSelectNone = 0
        ListSelectInvert = 1
        ListSelectWorkspacePipes = 2
        ListSelectWorkspaceJcts = 3
        ListSelectSpecial = 4
    End Enum
    
    ''' <summary>
    ''' Eight 32-bit Integer fields, 32 bytes in all. VB lays out a Structure sequentially by
    ''' default, so the field order here is the order in memory. The names follow the fields of the
    ''' Windows memory status structure.
    ''' </summary>
    Public Structure MEMORYSTATUS
        Dim dwLength As Integer
        Dim dwMemoryLoad As Integer
        Dim dwTotalPhys As Integer
        Dim dwAvailPhys As Integer
        Dim dwTotalPageFile As Integer
        Dim dwAvailPageFile As Integer
        Dim dwTotalVirtual As Integer
        Dim dwAvailVirtual As Integer
    End Structure
    
    ''' <summary>
    ''' Minimum and Maximum are aliases of MinFlag (0) and MaxFlag (1), so either pair of names
    ''' gives the same value.
    ''' </summary>
    Public Enum MaxMinEnum
        MinFlag = 0
        MaxFlag = 1
        Minimum = MinFlag
        Maximum = MaxFlag
    End Enum
    
    ''' <summary>
    ''' Values count from 0: GSC 1, XTS 2, SSL 3, APS 4, ANS 5, PFA 6. The per-module
    ''' ProtectionMode, token-state and Enabled fields further down follow the same set of module
    ''' names.
    ''' </summary>
    Public Enum ModuleEnum
        ModuleNone = 0
        ModuleGSC
        ModuleXTS
        ModuleSSL
        ModuleAPS
        ModuleANS
        ModulePFA
    End Enum
    
    ''' <summary>
    ''' multiscenerrorNone is 0. The other five members count 1 to 5, four of them XTS settings.
    ''' </summary>
    Public Enum MultiScenErrorEnum
        multiscenerrorNone = 0
        multiscenerrorNoOutputFile
        multiscenerrorXTSSteps
        multiscenerrorXTSFrequency
        multiscenerrorXTSStartTime
        multiscenerrorXTSDeltaTime
    End Enum
    
    ''' <summary>
    ''' NFPAmodeUnavailable is 0 and Disable is 1. The same pattern of unavailable then disabled
    ''' recurs in slurrymodulesAccessEnum.
    ''' </summary>
    Public Enum NFPAmodeEnum
        NFPAmodeUnavailable = 0
        NFPAmodeDisable = 1
        NFPAmodeQuickEasy = 2
        NFPAmodeExhaustive = 3
    End Enum
    
    ''' <summary>
    ''' Starts at 1 with NumFormatMax equal to 3, so a field left at 0 matches no member.
    ''' </summary>
    Public Enum NumFormatEnum
        NumFormatOther = 1
        NumFormatDays = 2
        NumFormatYearsDays = 3
        NumFormatMax = 3
    End Enum
    
    ''' <summary>
    ''' ObjSelectAll is 0, so an unset field of this type means all objects.
    ''' </summary>
    Public Enum ObjSelectEnum
        ObjSelectAll = 0
        ObjSelectWorkspaceSelected = 1
        ObjSelectCost = 2
        ObjSelectKbase = 3
        ObjSelectKbaseRange = 4
        ObjSelectWorkspaceVisible = 5
        ObjSelectVisualReportVisible = 6
        ObjSelectSPDrawing = 7
        ObjSelectGroup = 8
    End Enum
    
    ''' <summary>
    ''' Two 32-bit coordinates, X then Y, in sequential layout.
    ''' </summary>
    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure
    
    ''' <summary>
    ''' NA is -1, so the default 0 of a new field is Inlet, not NA. GetParameterLocationText turns
    ''' each of the four values into display text.
    ''' </summary>
    Public Enum ParamLocationEnum
        NA = -1
        Inlet = 0
        Outlet = 1
        Overall = 2
    End Enum
    
    ''' <summary>
    ''' Only the first member has a value, so the rest count 1 to 5: Full 1, ComputeAsFull 2,
    ''' Partial 3, ComputeAsEmpty 4, Empty 5.
    ''' </summary>
    Public Enum PartialPipeEnum
        PartialPipeNone = 0
        PartialPipeFull
        PartialPipeComputeAsFull
        PartialPipePartial
        PartialPipeComputeAsEmpty
        PartialPipeEmpty
    End Enum
    
    ''' <summary>
    ''' pipeGeomLast is 4, the value pipeGeomRectangular takes by counting on from 0, and
    ''' PipeGeomPipeRect is an alias of that same member.
    ''' </summary>
    Public Enum PipeGeomEnum
        pipeGeomCylindrical = 0
        pipeGeomAnnulus
        pipeGeomNonCylinder
        pipeGeomHelical
        pipeGeomRectangular
        pipeGeomLast = 4
        PipeGeomPipeRect = pipeGeomRectangular
    End Enum
    
    ''' <summary>
    ''' Columns run 1 to 22, and the last, pipehtoutToFluidOutlet, equals NUM_PIPE_HT_OUT.
    ''' </summary>
    Public Enum PipeHTOutputEnum
        pipehtoutName = 1
        pipehtoutTFluidInlet = 2
        pipehtoutTInWallInlet = 3
        pipehtoutTOutWallInlet = 4
        pipehtoutTInsul1Inlet = 5
        pipehtoutTInsul2Inlet = 6
        pipehtoutTInsul3Inlet = 7
        pipehtoutTFluidOutlet = 8
        pipehtoutTInWallOutlet = 9
        pipehtoutTOutWallOutlet = 10
        pipehtoutTInsul1Outlet = 11
        pipehtoutTInsul2Outlet = 12
        pipehtoutTInsul3Outlet = 13
        pipehtoutTAmbient = 14
        pipehtoutTInsul1InsideInlet = 15
        pipehtoutTInsul2InsideInlet = 16
        pipehtoutTInsul3InsideInlet = 17
        pipehtoutTInsul1InsideOutlet = 18
        pipehtoutTInsul2InsideOutlet = 19
        pipehtoutTInsul3InsideOutlet = 20
        pipehtoutToFluidInlet = 21
        pipehtoutToFluidOutlet = 22
    End Enum
    
    ''' <summary>
    ''' Twenty-eight internal parameters, 1 to 28, matching NUM_PIPE_INTERNAL.
    ''' </summary>
    Public Enum PipeInternalParameters
        PIPE_INTERNAL_X = 1
        PIPE_INTERNAL_MACH = 2
        PIPE_INTERNAL_T = 3
        PIPE_INTERNAL_TO = 4
        PIPE_INTERNAL_P = 5
        PIPE_INTERNAL_PO = 6
        PIPE_INTERNAL_RHO = 7
        PIPE_INTERNAL_RHO_O = 8
        PIPE_INTERNAL_H = 9
        PIPE_INTERNAL_HO = 10
        PIPE_INTERNAL_KT = 11
        PIPE_INTERNAL_MU = 12
        PIPE_INTERNAL_CP = 13
        PIPE_INTERNAL_V = 14
        PIPE_INTERNAL_A = 15
        PIPE_INTERNAL_RN = 16
        PIPE_INTERNAL_Q = 17
        PIPE_INTERNAL_MDOT = 18
        PIPE_INTERNAL_Z = 19
        PIPE_INTERNAL_GAMMA = 20
        PIPE_INTERNAL_FF = 21
        PIPE_INTERNAL_U_TOT = 22
        PIPE_INTERNAL_HCONV_INT = 23
        PIPE_INTERNAL_TWALL = 24
        PIPE_INTERNAL_DP_HYDRO = 25
        PIPE_INTERNAL_DPA = 26
        PIPE_INTERNAL_DPC = 27
        PIPE_INTERNAL_DPF = 28
    End Enum
    
    ''' <summary>
    ''' Values 1 to 10 are written out and the six members after them count on, 11 to 16.
    ''' pipeDiscrDuctHeightDistance is therefore 16, equal to NUM_PIPE_OPT_OUT.
    ''' </summary>
    Public Enum PipeOptOutputEnum
        pipeoptoutMaterial = 1
        pipeoptoutSize = 2
        pipeoptoutSchedule = 3
        pipeoptoutID = 4
        pipeoptoutArea = 5
        pipeoptoutCost = 6
        pipeoptoutLink = 7
        pipeoptoutName = 8
        pipeoptoutDuctWidth = 9
        pipeoptoutDuctHeight = 10
        ''' <summary>
        ''' Takes 11, one above pipeoptoutDuctHeight.
        ''' </summary>
        pipeContOptOutID
        pipeContOptOutDuctWidth
        pipeContOptOutDuctHeight
        pipeDiscrIDDistance
        pipeDiscrDuctWidthDistance
        pipeDiscrDuctHeightDistance
    End Enum
    
    ''' <summary>
    ''' Columns run 1 to 167. OUT_PIPE_TOUTERSURF_AVG is last and equals NUM_PIPE_OUT, which sizes
    ''' and bounds the pipe output columns.
    ''' </summary>
    Public Enum PipeOutputParameters
        OUT_PIPE_Q_IN = 1
        OUT_PIPE_Q_OUT = 2
        OUT_PIPE_Q_AVG = 3
        OUT_PIPE_MDOT = 4
        OUT_PIPE_V_IN = 5
        OUT_PIPE_V_OUT = 6
        OUT_PIPE_V_AVG = 7
        OUT_PIPE_P_IN = 8
        OUT_PIPE_P_OUT = 9
        OUT_PIPE_P_AVG = 10
        OUT_PIPE_PO_IN = 11
        OUT_PIPE_PO_OUT = 12
        OUT_PIPE_PO_AVG = 13
        OUT_PIPE_PMAX = 14
        OUT_PIPE_PMIN = 15
        OUT_PIPE_PDYN = 16
        OUT_PIPE_DP = 17
        OUT_PIPE_DPF = 18
        OUT_PIPE_DPC = 19
        OUT_PIPE_DPA = 20
        OUT_PIPE_DPG = 21
        OUT_PIPE_DPO = 22
        OUT_PIPE_DPODX = 23
        OUT_PIPE_DPFDX = 24
        OUT_PIPE_DPGDX = 25
        OUT_PIPE_DHFDX = 26
        OUT_PIPE_HGL_IN = 27
        OUT_PIPE_HGL_OUT = 28
        OUT_PIPE_EGL_IN = 29
        OUT_PIPE_EGL_OUT = 30
        OUT_PIPE_DH = 31
        OUT_PIPE_T_IN = 32
        OUT_PIPE_T_OUT = 33
        OUT_PIPE_T_AVG = 34
        OUT_PIPE_TO_IN = 35
        OUT_PIPE_TO_OUT = 36
        OUT_PIPE_TO_AVG = 37
        OUT_PIPE_DTO = 38
        OUT_PIPE_ENTH_IN = 39
        OUT_PIPE_ENTH_OUT = 40
        OUT_PIPE_ENTH_AVG = 41
        OUT_PIPE_ENTHO_IN = 42
        OUT_PIPE_ENTHO_OUT = 43
        OUT_PIPE_ENTHO_AVG = 44
        OUT_PIPE_DENTHO = 45
        OUT_PIPE_S_IN = 46
        OUT_PIPE_S_OUT = 47
        OUT_PIPE_S_AVG = 48
        OUT_PIPE_DSO = 49
        OUT_PIPE_RHO_IN = 50
        OUT_PIPE_RHO_OUT = 51
        OUT_PIPE_RHO_AVG = 52
        OUT_PIPE_RHO_O_IN = 53
        OUT_PIPE_RHO_O_OUT = 54
        OUT_PIPE_RHO_O_AVG = 55
        OUT_PIPE_CONC_MASS = 56
        OUT_PIPE_CONC_MOLE = 57
        OUT_PIPE_CONC_VOL = 58
        OUT_PIPE_MU_IN = 59
        OUT_PIPE_MU_OUT = 60
        OUT_PIPE_MU_AVG = 61
        OUT_PIPE_KT_IN = 62
        OUT_PIPE_KT_OUT = 63
        OUT_PIPE_KT_AVG = 64
        OUT_PIPE_CP_IN = 65
        OUT_PIPE_CP_OUT = 66
        OUT_PIPE_CP_AVG = 67
        OUT_PIPE_VP = 68
        OUT_PIPE_QRATE = 69
        OUT_PIPE_QFLUX = 70
        OUT_PIPE_TWALL_IN = 71
        OUT_PIPE_TWALL_OUT = 72
        OUT_PIPE_TWALL_AVG = 73
        OUT_PIPE_R = 74
        OUT_PIPE_A_IN = 75
        OUT_PIPE_A_OUT = 76
        OUT_PIPE_A_AVG = 77
        OUT_PIPE_E_IN = 78
        OUT_PIPE_E_OUT = 79
        OUT_PIPE_HCONV_INT = 80
        OUT_PIPE_U_TOT = 81
        OUT_PIPE_HTAREA = 82
        OUT_PIPE_MACH_IN = 83
        OUT_PIPE_MACH_OUT = 84
        OUT_PIPE_MACH_AVG = 85
        OUT_PIPE_FF = 86
        OUT_PIPE_RN_IN = 87
        OUT_PIPE_RN_OUT = 88
        OUT_PIPE_RN_AVG = 89
        OUT_PIPE_PR_IN = 90
        OUT_PIPE_PR_OUT = 91
        OUT_PIPE_PR_AVG = 92
        OUT_PIPE_Z_IN = 93
        OUT_PIPE_Z_OUT = 94
        OUT_PIPE_Z_AVG = 95
        OUT_PIPE_GAMMA_IN = 96
        OUT_PIPE_GAMMA_OUT = 97
        OUT_PIPE_GAMMA_AVG = 98
        OUT_PIPE_KF = 99
        OUT_PIPE_KC = 100
        OUT_PIPE_KTOTAL = 101
        OUT_PIPE_L = 102
        OUT_PIPE_D = 103
        OUT_PIPE_AREA = 104
        OUT_PIPE_EPS = 105
        OUT_PIPE_VISC_MODEL = 106
        OUT_PIPE_TAMB = 107
        OUT_PIPE_HTMODEL = 108
        OUT_PIPE_FLUID = 109
        OUT_PIPE_JCT = 110
        OUT_PIPE_MAT = 111
        OUT_PIPE_SIZE = 112
        OUT_PIPE_SCH = 113
        OUT_PIPE_NAME = 114
        OUT_PIPE_STATUS = 115
        ''' <summary>
        ''' The members ending in _DEAD still hold 116 to 120 and 122, so every later value stays
        ''' fixed and the count still reaches 167.
        ''' </summary>
        OUT_PIPE_OPT_MAT_DEAD = 116
        OUT_PIPE_OPT_SIZE_DEAD = 117
        OUT_PIPE_OPT_SCH_DEAD = 118
        OUT_PIPE_OPT_D_DEAD = 119
        OUT_PIPE_OPT_AREA_DEAD = 120
        OUT_PIPE_OPT_COST = 121
        OUT_PIPE_OPT_LINK_DEAD = 122
        OUT_PIPE_TSAT_IN = 123
        OUT_PIPE_TSAT_OUT = 124
        OUT_PIPE_TSUPHEAT_IN = 125
        OUT_PIPE_TSUPHEAT_OUT = 126
        OUT_PIPE_HDYN = 127
        OUT_PIPE_RESIDENCE = 128
        OUT_PIPE_EQIV_LEN = 129
        OUT_PIPE_ELEV_IN = 130
        OUT_PIPE_ELEV_OUT = 131
        OUT_PIPE_DSGNFCT = 132
        OUT_PIPE_DSGNFCT_LOSS = 133
        OUT_PIPE_DSGNFCT_HT = 134
        OUT_PIPE_SV_IN = 135
        OUT_PIPE_SV_OUT = 136
        OUT_PIPE_SV_AVG = 137
        OUT_PIPE_Q_ACC = 138
        OUT_PIPE_MDOT_ACC = 139
        OUT_PIPE_EGL_AVG = 140
        OUT_PIPE_HGL_AVG = 141
        OUT_PIPE_DPFC = 142
        OUT_PIPE_MODEL_STATUS = 143   ' For failed valve transient event 
        OUT_PIPE_SOLUTION_STATUS = 144
        OUT_PIPE_SPECIAL_COND = 145
        OUT_PIPE_SUBMERGENCE_IN = 146
        OUT_PIPE_SUBMERGENCE_OUT = 147
        OUT_PIPE_DEPTH_IN = 148
        OUT_PIPE_DEPTH_OUT = 149
        OUT_PIPE_SUBMERGENCE_IN_MARGIN = 150
        OUT_PIPE_SUBMERGENCE_OUT_MARGIN = 151
        OUT_PIPE_DT = 152
        OUT_PIPE_SCALE_FACTOR = 153
        OUT_PIPE_FLUID_VOL = 154
        OUT_PIPE_HEDSTROM_NUMBER = 155
        OUT_PIPE_WAVESPEED = 156
        OUT_PIPE_PAMBIENT_IN = 157   ' Ambient Pressure at Upstream End 
        OUT_PIPE_PAMBIENT_OUT = 158   ' Ambient Pressure at Downstream End 
        OUT_PIPE_ADJ_RESISTANCE = 159
        OUT_PIPE_PMAX_GAGE = 160
        OUT_PIPE_PMIN_GAGE = 161
        OUT_PIPE_COMMUNICATION_TIME = 162
        OUT_PIPE_EFF_HAZEN_WILLIAMS = 163
        OUT_PIPE_VP_MARGIN_MIN = 164
        OUT_PIPE_TOUTERSURF_IN = 165
        OUT_PIPE_TOUTERSURF_OUT = 166
        OUT_PIPE_TOUTERSURF_AVG = 167
    End Enum
    
    ''' <summary>
    ''' Four pop-up kinds, 0 to 3. popupSelectData, at 0, is the default.
    ''' </summary>
    Public Enum PopUpConstants
        popupSelectData = 0
        popupGlobalEdit = 1
        popupAllData = 2
        popupSelectOutput = 3
    End Enum
    
    ''' <summary>
    ''' PowerTypeMax is 1, equal to TYPE_POWER, so a loop from 0 to PowerTypeMax covers efficiency
    ''' and power.
    ''' </summary>
    Public Enum PowerTypeEnum
        TYPE_EFFICIENCY = 0
        TYPE_POWER = 1
        PowerTypeMax = 1
    End Enum
    
    ''' <summary>
    ''' The first two members count from 0, so UsePipeIndex is 0 and UseElevation is 1. The two
    ''' longer names are aliases of them.
    ''' </summary>
    Public Enum PressureAmbientLocationEnum
        UsePipeIndex
        UseElevation
        PressureAmbientAtPipe = UsePipeIndex
        PressureAmbientAtElevation = UseElevation
    End Enum
    
    ''' <summary>
    ''' PressureTypeMax is 7, equal to TYPE_SHEARSTRESS_TAU, and PressureTypeHead is an alias of
    ''' TYPE_HGL at 0.
    ''' </summary>
    Public Enum PressureTypeEnum
        TYPE_HGL = 0
        TYPE_PRESSURE = 1
        TYPE_NPSH = 2
        TYPE_NPSP = 3
        TYPE_JM = 4
        TYPE_HEAD_GRADIENT = 5
        TYPE_PRESSURE_GRADIENT = 6
        TYPE_SHEARSTRESS_TAU = 7   ' Changes units from Pa to psf.
        PressureTypeMax = 7
        PressureTypeHead = TYPE_HGL
    End Enum
    
    ''' <summary>
    ''' Friend, so only code in this assembly can name these seven window kinds, 0 to 6.
    ''' </summary>
    Friend Enum PrimaryWindowEnum
        MDI_WINDOW = 0
        WORKSPACE_WINDOW = 1
        MODEL_DATA_WINDOW = 2
        OUTPUT_WINDOW = 3
        GRAPH_RESULTS_WINDOW = 4
        VISUAL_REPORT_WINDOW = 5
        SIZING_WINDOW = 6
    End Enum
    
    ''' <summary>
    ''' PumpCtrlTypeNone is 0. Flow controls take 1 and 2, discharge controls 3 and 4, and suction
    ''' controls 5 and 6.
    ''' </summary>
    Public Enum PumpCtrlTypeEnum
        PumpCtrlTypeNone = 0
        PumpCtrlTypeVolFlow = 1
        PumpCtrlTypeMassFlow = 2
        PumpCtrlTypeHeadDischarge = 3
        PumpCtrlTypePressureDischarge = 4
        PumpCtrlTypeHeadSuction = 5
        PumpCtrlTypePressureSuction = 6
    End Enum
    
    ''' <summary>
    ''' PumpExceedCtrlAlways is 0 and is the default of an unset field.
    ''' </summary>
    Public Enum PumpExceedCtrlEnum
        PumpExceedCtrlAlways = 0
        PumpExceedCtrlAbove = 1
        PumpExceedCtrlBelow = 2
    End Enum
    
    ''' <summary>
    ''' PumpFourQuadModelUser is 0 and the others take 1 to 21, ending at PumpFourQuadModelMax.
    ''' Their order does not follow the digits in their names (Speed04400 is 11, Speed02160 is 12),
    ''' so look values up by member rather than by sorting names.
    ''' </summary>
    Public Enum PumpFourQuadModelEnum
        PumpFourQuadModelUser = 0
        PumpFourQuadModelSpeed01270 = 1
        PumpFourQuadModelSpeed07600 = 2
        PumpFourQuadModelSpeed13500 = 3
        PumpFourQuadModelSpeed00810 = 4
        PumpFourQuadModelSpeed01060 = 5
        PumpFourQuadModelSpeed01140 = 6
        PumpFourQuadModelSpeed01320 = 7
        PumpFourQuadModelSpeed01490 = 8
        PumpFourQuadModelSpeed01565 = 9
        PumpFourQuadModelSpeed01935 = 10
        PumpFourQuadModelSpeed04400 = 11
        PumpFourQuadModelSpeed02160 = 12
        PumpFourQuadModelSpeed03300 = 13
        PumpFourQuadModelSpeed03725 = 14
        PumpFourQuadModelSpeed03940 = 15
        PumpFourQuadModelSpeed05000 = 16
        PumpFourQuadModelSpeed05200 = 17
        PumpFourQuadModelSpeed06340 = 18
        PumpFourQuadModelSpeed06790 = 19
        PumpFourQuadModelSpeed06940 = 20
        PumpFourQuadModelSpeed08760 = 21
        PumpFourQuadModelMax = 21
    End Enum
    
    ''' <summary>
    ''' PumpOperationMax is 2, equal to PumpOperationStartup.
    ''' </summary>
    Public Enum PumpOperationEnum
        PumpOperationNormal = 0
        PumpOperationTripped = 1
        PumpOperationStartup = 2
        PumpOperationMax = 2
    End Enum
    
    ''' <summary>
    ''' PumpTransientModelMax is 7. It counts PumpTransientModelFourQuadNoTransient, which the
    ''' trailing comment sets apart.
    ''' </summary>
    Public Enum PumpTransientModelEnum
        PumpTransientModelNone = 0
        PumpTransientModelNoInertia = 1
        PumpTransientModelTripInertiaNoBackflow = 2
        PumpTransientModelTripInertiaFourQuad = 3
        PumpTransientModelStartFourQuadKnownSpeed = 4
        PumpTransientModelStartInertiaNoBackflow = 5
        PumpTransientModelStartFourQuadKnownTorque = 6
        PumpTransientModelFourQuadNoTransient = 7   'added for use at beginning of transients
        PumpTransientModelMax = 7
    End Enum
    
    ''' <summary>
    ''' The curve type is 0, so an unset field reads as a curve pump. Fixed-value types run 1 to 5.
    ''' </summary>
    Public Enum PumpTypeEnum
        PumpTypeCurve = 0
        PumpTypeVolFlow = 1
        PumpTypeMassFlow = 2
        PumpTypeFixedHeadRise = 3
        PumpTypeFixedPressureRise = 4
        PumpTypeFixedCompressionRatio = 5
        ' PERFORMANCE_CURVE is the curve type; a pump given by its design point (flow and head) is 6.
        PERFORMANCE_CURVE = PumpTypeCurve
        DesignPointFlowHead = 6
    End Enum
    
    ''' <summary>
    ''' Four 32-bit fields in the order left, top, right, bottom, with sequential layout. The left
    ''' and right fields carry the _Renamed suffix in their names.
    ''' </summary>
    Public Structure RECT
        Dim Left_Renamed As Integer
        Dim Top As Integer
        Dim Right_Renamed As Integer
        Dim Bottom As Integer
    End Structure
    
    ''' <summary>
    ''' The same four edges as RECT, held as Single so fractional coordinates keep their value.
    ''' </summary>
    Public Structure RECT_SINGLE
        Dim Leftr As Single
        Dim Topr As Single
        Dim Rightr As Single
        Dim Bottomr As Single
    End Structure
    
    ''' <summary>
    ''' Each numeric value travels with its own unit string (Pressure with PressureUnits,
    ''' Temperature with TemperatureUnits), so a number is only meaningful read together with its
    ''' unit.
    ''' </summary>
    Friend Structure RecentFluidStruct
        Friend Name As String
        Friend Pressure As Single
        Friend PressureUnits As String
        Friend Temperature As Single
        Friend TemperatureUnits As String
        Friend FluidString As String
    End Structure
    
    
    ''' <summary>
    ''' SendToPrinter is 0 and SendToPDF is 1.
    ''' </summary>
    Public Enum SendToEnum
        SendToPrinter = 0
        SendToPDF = 1
    End Enum
    
    ''' <summary>
    ''' SlurryDerateMethodNone is 0, so an unset field applies no derating method.
    ''' </summary>
    Public Enum SlurryDerateMethodEnum
        SlurryDerateMethodNone = 0
        SlurryDerateMethodHI = 1
        SlurryDerateMethodWarman = 2
        SlurryDerateMethodUser = 3
    End Enum
    
    ''' <summary>
    ''' The slurry flow is 0, the solids part 1 and the liquid part 2.
    ''' </summary>
    Public Enum SlurryFlowTypeEnum
        SlurryFlowTypeSlurry = 0
        SlurryFlowTypeSolids = 1
        SlurryFlowTypeLiquid = 2
    End Enum
    
    ''' <summary>
    ''' Columns 1 to 52, with slurryoutV2 last and equal to NUM_SLURRY_OUT.
    ''' </summary>
    Public Enum SlurryOutputEnum
        slurryoutName = 1
        slurryoutCv = 2
        slurryoutCm = 3
        slurryoutRhoMix = 4
        slurryoutRhoSolid = 5
        slurryoutRhoFluid = 6
        slurryoutIw = 7
        slurryoutIm = 8
        slurryoutJm = 9
        slurryoutViscMix = 10
        slurryoutViscFluid = 11
        slurryoutV50 = 12
        slurryoutVt50 = 13
        slurryoutVsm50 = 14
        slurryoutM = 15
        slurryoutd50 = 16
        slurryoutd85 = 17
        slurryoutPipeDia = 18
        slurryoutdHw = 19
        slurryoutdHm = 20
        slurryoutdPw = 21
        slurryoutdPm = 22
        slurryoutVelocity = 23
        slurryoutMdot = 24
        slurryoutMdotSolids = 25
        slurryoutMdotLiquid = 26
        slurryoutQ = 27
        slurryoutQSolids = 28
        slurryoutQLiquid = 29
        slurryoutChw = 30
        slurryoutAngle = 31
        slurryoutRe = 32
        slurryoutDeliveredSolids = 33
        slurryoutFm = 34
        slurryoutFw = 35
        slurryoutImIw_SmSw = 36
        slurryoutImIw = 37
        slurryoutVsmRatio = 38
        slurryoutSEC = 39
        slurryoutVMin = 40
        slurryoutImMin = 41
        slurryoutQMin = 42
        slurryoutMdotMin = 43
        slurryoutVStandard = 44
        slurryoutJmStandard = 45
        slurryoutQStandard = 46
        slurryoutMdotStandard = 47
        slurryoutVs = 48
        slurryoutVsRatio = 49
        slurryoutBetaAngle = 50
        slurryoutV1 = 51
        slurryoutV2 = 52
    End Enum
    
    ''' <summary>
    ''' Values start at 2 (MachMarch) and end at 8 (MOC), with nothing at 0 or 1. A field left at
    ''' its default 0 therefore names no solver method.
    ''' </summary>
    Public Enum SolverMethodEnum
        SolverMethodMachMarch = 2
        SolverMethodLengthMarch = 3
        SolverMethodMachMarchHybrid = 4
        SolverMethodLengthMarchHybrid = 5
        SolverMethodAdiabatic = 6
        SolverMethodIsothermal = 7
        SolverMethodMOC = 8
    End Enum
    
    ''' <summary>
    ''' SPECIAL_NOTUSED is -1 and SPECIAL_NONE is 0. An unset field reads as NONE, not NOTUSED.
    ''' </summary>
    Public Enum SpecCondEnum
        SPECIAL_NOTUSED = -1
        SPECIAL_NONE = 0
        SPECIAL_CLOSED = 1
        SPECIAL_OPEN = 2
        SPECIAL_CLOSED1 = 3
        SPECIAL_CLOSED2 = 4
        SPECIAL_IGNORE = 5
    End Enum
    
    ''' <summary>
    ''' StagnationType is 0 and so is the default of an unset field.
    ''' </summary>
    Public Enum StagStaticTypeEnum
        StagnationType = 0
        StaticType = 1
    End Enum
    
    ''' <summary>
    ''' Values count on from each explicit one: IdealGas 3, ThreeParameter 6, Table 7, SteamTables
    ''' 8, Chempak 9. No member holds 0, 1 or 4.
    ''' </summary>
    Public Enum StateModelEnum
        StateModelZConstant = 2
        StateModelIdealGas
        StateModelRedlichKwong = 5
        StateModelThreeParameter
        StateModelTable
        StateModelSteamTables
        StateModelChempak
    End Enum
    
    ''' <summary>
    ''' One stored warning. MsgString sits beside four replacement strings (XReplace, YReplace,
    ''' ZReplace, AReplace) and a NumVals count, and ObjType with ObjIndex locate the object. Values
    ''' of this structure are copied whenever read out of StoredWarnings.
    ''' </summary>
    Friend Structure StoredWarningStruct
        Friend WarningLevel As OUTPUT.warninglevelEnum
        Friend LangGroup As GlobalMod.LangGroupEnum
        Friend MsgString As String
        Friend ObjType As COMPDATA.objtypesEnum
        Friend ObjIndex As Integer
        Friend NumVals As Integer
        Friend XReplace As String
        Friend YReplace As String
        Friend ZReplace As String
        Friend AReplace As String
    End Structure
    
    ''' <summary>
    ''' TankKnownLiquidLevelAndPressure is 0 and so is the default.
    ''' </summary>
    Public Enum TankKnownEnum
        TankKnownLiquidLevelAndPressure = 0
        TankKnownSurfacePressureOnly = 1
        TankKnownLiquidLevelOnly = 2
    End Enum
    
    ''' <summary>
    ''' TankTypeInfinite is 0, so an unset tank field reads as infinite, and the two aliases below
    ''' reuse 0 and 1.
    ''' </summary>
    Public Enum TankTypeEnum
        TankTypeInfinite = 0
        TankTypeFiniteOpen = 1
        TankTypeFiniteClosed = 2
        ''' <summary>
        ''' The names the tank code uses: the infinite reservoir stores no volume, the open finite
        ''' tank does.
        ''' </summary>
        tanktypeNonVolStorageTypeTank = TankTypeInfinite
        tanktypeVolumeStorageTypeTank = TankTypeFiniteOpen
    End Enum
    
    ''' <summary>
    ''' TemperatureTypeMax is 1, equal to TYPE_ENTHALPY.
    ''' </summary>
    Public Enum TemperatureTypeEnum
        TYPE_TEMPERATURE = 0
        TYPE_ENTHALPY = 1
        TemperatureTypeMax = 1
    End Enum
    
    ''' <summary>
    ''' Nineteen kinds numbered 0 to 18 with no Max member, so callers bound loops by
    ''' TransObjTypeSlurry itself.
    ''' </summary>
    Public Enum TransObjTypeEnum
        TransObjTypePipe = 0
        TransObjTypeJct = 1
        TransObjTypePump = 2
        TransObjTypeValve = 3
        TransObjTypeHex = 4
        TransObjTypeTank = 5
        TransObjTypeVariable = 6
        TransObjTypeGoal = 7
        TransObjTypeOptPipe = 8
        TransObjTypeOptPump = 9
        TransObjTypeOptCV = 10
        TransObjTypeOptGenJct = 11
        TransObjTypePipeCostReport = 12
        TransObjTypeJctCostReport = 13
        TransObjTypeAddLossCostReport = 14
        TransObjTypeChempakIR = 15
        TransObjTypeFluidPipeInfo = 16
        TransObjTypeFluidJctInfo = 17
        TransObjTypeSlurry = 18
    End Enum
    
    ''' <summary>
    ''' Four transient types, 0 to 3. TransientTypeAbsTime, at 0, is the default.
    ''' </summary>
    Public Enum TransientTypeEnum
        TransientTypeAbsTime = 0
        TransientTypeSingleEvent = 1
        TransientTypeDualEventCyclic = 2
        TransientTypeDualEventSequential = 3
    End Enum
    
    ''' <summary>
    ''' TurbineTransientModelMax is 3, equal to TurbineTransientModelNormal.
    ''' </summary>
    Public Enum TurbineTransientModelEnum
        TurbineTransientModelNone = 0
        TurbineTransientModelTrip = 1
        TurbineTransientModelStart = 2
        TurbineTransientModelNormal = 3
        TurbineTransientModelMax = 3
    End Enum
    
    ''' <summary>
    ''' The zones run from Closed at 0 through sonic inflow (1) and subsonic inflow (2) to subsonic
    ''' (3) and sonic (4) outflow.
    ''' </summary>
    Public Enum VacValveZoneEnum
        VacValveZoneClosed = 0
        VacValveZoneSonicInflow = 1
        VacValveZoneSubsonicInflow = 2
        VacValveZoneSubsonicOutflow = 3
        VacValveZoneSonicOutflow = 4
    End Enum
    
    ''' <summary>
    ''' KindsvaterCarter is 0 and is the default of an unset field.
    ''' </summary>
    Public Enum WeirEquationEnum
        KindsvaterCarter = 0
        Francis = 1
    End Enum
    
    ''' <summary>
    ''' Four weir types, 0 to 3.
    ''' </summary>
    Public Enum WeirTypeEnum
        RectangularSharp = 0
        VNotchSharp = 1
        Cipolletti = 2
        BroadCrested = 3
    End Enum
    
    ''' <summary>
    ''' Key error codes numbered 0 to 16, with 0 meaning no error. Any nonzero value is one of the
    ''' listed failures.
    ''' </summary>
    Public Enum aftHASPErrorEnum
        aftHASPErrorNone = 0
        aftHASPErrorCannotFindKey = 1
        aftHASPErrorLoginFailed = 2
        aftHASPErrorFeatureNotAvailable = 3
        aftHASPErrorWrongVersion = 4
        aftHASPErrorInvalidEncrypt = 5
        aftHASPErrorCannotGetKeyInfo = 6
        aftHASPErrorCannotParseXMLData = 7
        aftHASPErrorKeyIDMismatch = 8
        aftHASPErrorGeneralKeyReading = 9
        aftHASPErrorInactiveKey = 10
        aftHASPErrorAlreadyRunning = 11
        aftHASPErrorKeyIDInvalid = 12
        aftHASPErrorKeyWiped = 13
        aftHASPErrorNoUsers = 14   ' From AFT App context, client received "No network users" message 
        aftHASPErrorInUse = 15   ' When we aren't sure we should give a higher level retry.
        aftHASPErrorNoInteropDLL = 16
    End Enum
    
    ''' <summary>
    ''' None is 0, 3K is 1, EquivLength_English is 2 and EquivLength_Metric is 3.
    ''' alternateLossMethodEquivLength is an alias of the English form, 2.
    ''' </summary>
    Public Enum alternateLossMethodEnum
        alternateLossMethodNone = 0
        alternateLossMethod3K
        alternateLossMethodEquivLength_English
        alternateLossMethodEquivLength_Metric
        alternateLossMethodEquivLength = alternateLossMethodEquivLength_English
    End Enum
    
    ''' <summary>
    ''' Counting from 1 gives Steady 1, TransientXTS 2 and TransientWH 3, so a field left at 0
    ''' matches no analysis type.
    ''' </summary>
    Public Enum analysisTypeEnum
        analysisTypeSteady = 1
        analysisTypeTransientXTS
        analysisTypeTransientWH
        ' Analysis types of models from other programs, which this program does not run.
        analysisTypeFathomKinematic = 4
        analysisTypeImpulse = 5
    End Enum
    
    ''' <summary>
    ''' annotateNone is 0 and the seven states after it count 1 to 7. AnnotationMode and
    ''' VRAnnotationMode further down start at annotateNone.
    ''' </summary>
    Public Enum annotateEnums
        annotateNone = 0
        annotateStart
        annotateMouseDown
        annotateSelected
        annotateMove
        annotateGroup
        annotateResize
        annotateRefresh
    End Enum
    
    ''' <summary>
    ''' Positions of an assigned flow junction's flow (CJctFlowKnown.Position): 0 inflow and 1
    ''' outflow at the end of its one pipe. Positions from AssignedFlowIntoJunctionFlag up would put
    ''' the flow into a junction of several pipes, which this program has none of.
    ''' </summary>
    Public Enum AssignedFlowPositionValues
        AssignedFlowIntoJunctionFlag = 2
    End Enum
    
    ''' <summary>
    ''' Implicit values continue from the last explicit one, so the member after the one set to 1 is
    ''' otherwise unnumbered only in the first pair. The two members after the one set to 7 take 8
    ''' and 9.
    ''' </summary>
    Public Enum appNumbers
        appNumberCurrent = 0
        appNumberFathom
        appNumberArrow = 6
        appNumberEUS = 7
        appNumberStmCalc
        appNumberImpulse
        appNumberMercury = 11
        appNumberCPViewer = 12
        appNumberTitan = 16
        appNumberPSIM = 18
        appNumberXStream = 20
    End Enum
    
    ''' <summary>
    ''' Unavailable 0, None 1, Pipeline 2, Network 3. IsAutomatedSizingUsedAny returns True only for
    ''' 2 and 3.
    ''' </summary>
    Public Enum aps_ans_sizingmodeEnum
        aps_ans_sizingmodeUnavailable = 0
        aps_ans_sizingmodeNone = 1
        aps_ans_sizingmodePipeline = 2
        aps_ans_sizingmodeNetwork = 3
    End Enum
    
    ''' <summary>
    ''' Counts 0 to 2, with the combined pipes-and-junctions choice at 2.
    ''' </summary>
    Public Enum backupEnum
        backupPipes = 0
        backupJunctions
        backupPipesAndJunctions
    End Enum
    
    Public Enum btnStateEnum
        btnStateUp = 0
        btnStateDown = 1
    End Enum
    
    ''' <summary>
    ''' cavitationModelNone 0, DVCM 1, DGCM 2. None, DiscreteBubbles and ContinuousGas are aliases
    ''' of them. The member None must be written cavitationModelEnum.None, because the module also
    ''' declares an Integer constant None.
    ''' </summary>
    Public Enum cavitationModelEnum
        cavitationModelNone = 0
        cavitationModelDVCM
        cavitationModelDGCM
        None = cavitationModelNone
        DiscreteBubbles = cavitationModelDVCM
        ContinuousGas = cavitationModelDGCM
    End Enum
    
    ''' <summary>
    ''' Ball is 0 and UserDefined counts to 6, equal to MaxType.
    ''' </summary>
    Public Enum checkvalvedynperfType
        Ball = 0
        NozzleWeak
        NozzleStrong
        SplitDiskWeak
        SplitDiskStrong
        Swing
        UserDefined
        MaxType = 6
    End Enum
    
    ''' <summary>
    ''' Three states 0 to 2. The ChempakStatus field further down is an Integer rather than this
    ''' enum, and Option Strict Off lets it take these values without a cast.
    ''' </summary>
    Public Enum chempakStatusEnum
        chempakUnavailable = 0
        chempakLoaded = 1
        chempakNotNeeded = 2
    End Enum
    
    ''' <summary>
    ''' Ten copy levels, 0 to 9. copylevelAll, at 0, is the default.
    ''' </summary>
    Public Enum copylevelCopyMeFromDataLevel
        copylevelAll = 0
        copylevelNoPipeUpdate = 1
        copylevelNoPipes = 2
        copylevelNoPipesOrNumber = 3
        copylevelMorph = 4
        copylevelDataOnly = 5
        copylevelCurveFitOnly = 6
        copylevelPumpCurveFitOnly = 7
        copylevelJctSpecificOnly = 8
        copylevelCostInfoOnly = 9
    End Enum
    
    ''' <summary>
    ''' copyproStateNotValid is 0, so a token-state field that was never set reads as not valid.
    ''' </summary>
    Public Enum copyproStateEnum
        copyproStateNotValid = 0
        copyproStateUnknown = 1   ' Not yet checked out 
        copyproStateRequested = 2   ' Request in progress 
        copyproStateNotAvailable = 3
        copyproStateNotCheckedOut = 4
        copyproStateCheckedOut = 5
    End Enum
    
    ''' <summary>
    ''' Values run 0 to 4 without gaps: DoNotCalc 0, PumpEnergy 1, FullCost 2, then BeforeOptimize
    ''' and Final written out as 3 and 4.
    ''' </summary>
    Public Enum costcalcmodeEnum
        costcalcDoNotCalc = 0
        costcalcPumpEnergy
        costcalcFullCost
        costcalcBeforeOptimize = 3
        costcalcFinal = 4
    End Enum
    
    ''' <summary>
    ''' Only fourteen members, with gaps (1 to 2, 10 to 17, 20 to 23). The highest, 23, equals
    ''' NUM_COST_REPORT_OUT, so code sized by that constant leaves the gap slots unused.
    ''' </summary>
    Public Enum costreportOutputEnum
        costreportObjType = 1
        costreportObjName = 2
        costreportMaterial = 10
        costreportInstallation = 11
        costreportNonRecurSubTot = 12
        costreportMaintenance = 13
        costreportDowntime = 14
        costreportOperation = 15
        costreportRecurSubTot = 16
        costreportObjectTot = 17
        costreportFlowVolume = 20
        costreportInnerSurface = 21
        costreportPipeWeight = 22
        costreportPipeFluidWeight = 23
    End Enum
    
    ''' <summary>
    ''' Counting up from -6 gives ViscosityFunc -6, VaporPressFunc -5, SpecialValve -4,
    ''' PolynomialFluid -3, VariableK -2, NPSHVarSpeed -1, Constant 0, Polynomial 1, XYInterpolation
    ''' 2 and Last 3. An unset field therefore reads as Constant.
    ''' </summary>
    Public Enum curvefittypeEnums
        curvefittypeViscosityFunc = -6
        curvefittypeVaporPressFunc
        curvefittypeSpecialValve
        curvefittypePolynomialFluid
        curvefittypeVariableK
        curvefittypeNPSHVarSpeed
        curvefittypeConstant
        curvefittypePolynomial
        curvefittypeXYInterpolation
        curvefittypeLast
        ''' <summary>
        ''' The names the junction windows' curve display gives two of these fits: the resistance
        ''' curve's polynomial of pressure against flow, and the variable K against Reynolds number.
        ''' </summary>
        curvefittypeCubic = curvefittypePolynomial
        curvefittypeVariableKvsRe = curvefittypeVariableK
    End Enum
    
    ''' <summary>
    ''' customjctstatusOK is 0, so an unset status reads as OK.
    ''' </summary>
    Public Enum customjctstatusEnum
        customjctstatusOK = 0
        customjctstatusDataChanged
        customjctstatusNotInDatabase
    End Enum
    
    ''' <summary>
    ''' Counting from -1 gives Closed -1, OpenAlways 0, OpenIfPositive 1, Never 2. An unset field
    ''' reads as OpenAlways.
    ''' </summary>
    Public Enum cvFailSetting
        cvFailClosed = -1
        cvFailOpenAlways
        cvFailOpenIfPositive
        cvFailNever
    End Enum
    
    ''' <summary>
    ''' The ten states 0 to 9 end at cvStateMax. cvStateOverrideControl is 10, outside that bound.
    ''' </summary>
    Public Enum cvStateEnum
        cvStateControlling = 0
        cvStateFailedOpen
        cvStateFailedClosed
        cvStateFailedNever
        cvStateOpeningTowardsFailure
        cvStateClosingTowardsFailure
        cvStateOpeningTowardsControl
        cvStateClosingTowardsControl
        cvStateFailedOpenPermanent
        cvStateFailedClosedPermanent
        cvStateMax = 9
        cvStateOverrideControl = 10
    End Enum
    
    ''' <summary>
    ''' None is 0, and the three override triggers are 1 to 3.
    ''' </summary>
    Public Enum cvoverrideFunctionEnum
        cvoverrideFunctionNone = 0
        cvoverrideFunctionLowInletPressure
        cvoverrideFunctionHighOutletPressure
        cvoverrideFunctionHighFlow
    End Enum
    
    ''' <summary>
    ''' Normal is 0 and OverrideActive is 1.
    ''' </summary>
    Public Enum cvoverrideStateEnum
        cvoverrideStateNormal = 0
        cvoverrideStateOverrideActive
    End Enum
    
    ''' <summary>
    ''' Seventeen elbow kinds, 0 to 16. darby3KLossTypeElbowUser is last and equals
    ''' darby3KLossTypeElbowMax.
    ''' </summary>
    Public Enum darby3KLossTypeElbowEnum
        darby3KLossTypeElbow90ThreadedStandard = 0
        darby3KLossTypeElbow90ThreadedLongRadius
        darby3KLossTypeElbow90FlangedWeldedRD1
        darby3KLossTypeElbow90FlangedWeldedRD2
        darby3KLossTypeElbow90FlangedWeldedRD4
        darby3KLossTypeElbow90FlangedWeldedRD6
        darby3KLossTypeElbow90Mitered1Weld
        darby3KLossTypeElbow90Mitered2Welds
        darby3KLossTypeElbow90Mitered3Welds
        darby3KLossTypeElbow45ThreadedStandard
        darby3KLossTypeElbow45LongRadius
        darby3KLossTypeElbow45Mitered1Weld
        darby3KLossTypeElbow45Mitered2Welds
        darby3KLossTypeElbow180Threaded
        darby3KLossTypeElbow180Flanged
        darby3KLossTypeElbow180All
        darby3KLossTypeElbowUser
        darby3KLossTypeElbowMax = 16
    End Enum
    
    ''' <summary>
    ''' Twelve valve kinds, 0 to 11. darby3KLossTypeValveUser equals darby3KLossTypeValveMax.
    ''' </summary>
    Public Enum darby3KLossTypeValveEnum
        darby3KLossTypeValveAngle45Degrees = 0
        darby3KLossTypeValveAngle90Degrees
        darby3KLossTypeValveGlobeStandard
        darby3KLossTypeValvePlugBranch
        darby3KLossTypeValvePlugStraight
        darby3KLossTypeValvePlugThreeWay
        darby3KLossTypeValveGate
        darby3KLossTypeValveBall
        darby3KLossTypeValveDiaphragm
        darby3KLossTypeValveSwingCheck
        darby3KLossTypeValveLiftCheck
        darby3KLossTypeValveUser
        darby3KLossTypeValveMax = 11
    End Enum
    
    ''' <summary>
    ''' Scenario is 1 and Parent is 2, so a field left at 0 matches neither.
    ''' </summary>
    Public Enum datasourceEnum
        datasourceScenario = 1
        datasourceParent
    End Enum
    
    ''' <summary>
    ''' Four change sources, 0 to 3.
    ''' </summary>
    Public Enum diaChangeEnum
        diaInput = 0
        diaSolver
        diaInputReduced
        diaSolverReduced
    End Enum
    
    ''' <summary>
    ''' EditNone is 0 and EditGO is 7.
    ''' </summary>
    Public Enum editEnum
        EditNone = 0
        EditCut
        EditCopy
        EditPasteCut
        EditPasteCopy
        EditDeleted
        EditDuplicate
        EditGO
    End Enum ' For AFT GO world, drag and drop from one window to another.
    
    ''' <summary>
    ''' Smooth 0, Standard 1, Mitre 2, UserSpecified 3, 3K 4, EquivLength 5. DarbyThreeK and
    ''' DarbyEquivLength are aliases of 4 and 5.
    ''' </summary>
    Public Enum elbowTypeEnum
        elbowTypeSmooth = 0
        elbowTypeStandard
        elbowTypeMitre
        elbowTypeUserSpecified
        elbowType3K
        elbowTypeEquivLength
        DarbyThreeK = elbowType3K
        DarbyEquivLength = elbowTypeEquivLength
    End Enum
    
    ''' <summary>
    ''' Four fitting kinds, 0 to 3. UserAdded is last.
    ''' </summary>
    Public Enum equivLengthFittingTypeEnum
        equivLengthFittingTypeElbow = 0
        equivLengthFittingTypeTee
        equivLengthFittingTypeValve
        equivLengthFittingTypeUserAdded
    End Enum
    
    ''' <summary>
    ''' The four elbow kinds run 0 to 3 with Max at 3, and the lowercase names alias them. tee_ is
    ''' 4, one past equivLengthLossTypeElbowMax, so a loop up to Max leaves it out.
    ''' </summary>
    Public Enum equivLengthLossTypeElbowEnum
        equivLengthLossTypeElbow45 = 0
        equivLengthLossTypeElbow90Standard
        equivLengthLossTypeElbow90LR
        equivLengthLossTypeElbowUser
        equivLengthLossTypeElbowMax = 3
        elbow_45 = equivLengthLossTypeElbow45
        elbow_standard = equivLengthLossTypeElbow90Standard
        elbow_longturn = equivLengthLossTypeElbow90LR
        userDefined = equivLengthLossTypeElbowUser
        tee_ = 4
    End Enum
    
    ''' <summary>
    ''' A single member, so Max is 0 and a loop runs once.
    ''' </summary>
    Public Enum equivLengthLossTypeTeeEnum
        equivLengthLossTypeTee90Branch = 0
        equivLengthLossTypeTeeMax = 0
    End Enum
    
    ''' <summary>
    ''' The member name userDefined also exists in equivLengthLossTypeElbowEnum. Both hold 3, but
    ''' each must be written with its enum name.
    ''' </summary>
    Public Enum equivLengthLossTypeValveEnum
        equivLengthLossTypeValveButterfly = 0
        equivLengthLossTypeValveGate
        equivLengthLossTypeValveSwingCheck
        equivLengthLossTypeValveUser
        equivLengthLossTypeValveMax = 3
        valve_butterfly = equivLengthLossTypeValveButterfly
        valve_gate = equivLengthLossTypeValveGate
        valve_swingcheck = equivLengthLossTypeValveSwingCheck
        userDefined = equivLengthLossTypeValveUser
    End Enum
    
    ''' <summary>
    ''' Thirty-one event kinds, 0 to 30. eventEnumMax equals eventReservoirLiquidVolume; for
    ''' example, eventPumpSpeed is 7 and eventValveCv is 28.
    ''' </summary>
    Public Enum eventEnum
        eventTime = 0
        eventStaticPressure
        eventStagPressure
        eventMassFlow
        eventVolFlow
        eventHGL
        eventEGL
        eventPumpSpeed
        eventCheckValve
        eventReliefValve
        eventControlValve
        eventJctDiffPress
        eventJctDiffStagPress
        eventJctDiffHGL
        eventJctDiffEGL
        eventPipeDiffPress
        eventPipeDiffStagPress
        eventPipeDiffHGL
        eventPipeDiffEGL
        eventSprayOutflow
        eventReservoirGradeline
        eventReservoirLiquidHeight
        eventVelocity
        eventTimeDiff
        eventReservoirSurfacePressure
        eventValvePercentOpen
        eventSurgeTankGradeline
        eventSurgeTankLiquidHeight
        eventValveCv
        eventValveKv
        eventReservoirLiquidVolume
        eventEnumMax = 30
    End Enum
    
    ''' <summary>
    ''' eventStatusNotUsed is -1 and Inactive is 0, so an unset field reads as Inactive rather than
    ''' NotUsed.
    ''' </summary>
    Public Enum eventStatusEnum
        eventStatusNotUsed = -1
        eventStatusInactive = 0
        eventStatusFirstEvent
        eventStatusSecondEvent
    End Enum
    
    ''' <summary>
    ''' Ten properties, 0 to 9. fluidPropertyMax equals fluidPropertyDensityTable.
    ''' </summary>
    Public Enum fluidPropertyTypeEnum
        fluidPropertyDensity = 0
        fluidPropertyViscosity
        fluidPropertySpecificHeat
        fluidPropertyConductivity
        fluidPropertyVaporPressure
        fluidPropertyBulkModulus
        fluidPropertyRigidityCoef
        fluidPropertyYieldStress
        fluidPropertyEnthalpy
        fluidPropertyDensityTable
        fluidPropertyMax = 9
    End Enum
    
    ''' <summary>
    ''' Constant is 0, Variable 1, and the two heat transfer forms 2 and 3.
    ''' </summary>
    Public Enum fluidVariablePropertiesEnum
        fluidVariablePropertiesConstant = 0
        fluidVariablePropertiesVariable
        fluidVariablePropertiesHeatTransfer
        fluidVariablePropertiesHeatTransferMultiFluid
    End Enum
    
    ''' <summary>
    ''' UseSteadyState is 0, UseBEP 1, FourQuadInSteadyState 2.
    ''' </summary>
    Public Enum fourquadratedconditionsOptions
        fourquadratedconditionsUseSteadyState = 0
        fourquadratedconditionsUseBEP
        fourquadratedconditionsFourQuadInSteadyState
    End Enum
    
    ''' <summary>
    ''' Eleven models counted from 0: Absolute 0, HW 3, Frictionless 7, Panhandle 9 and
    ''' frictionResistance 10.
    ''' </summary>
    Public Enum frictionModels
        frictionAbsolute = 0
        frictionRelative
        frictionSmooth
        frictionHW
        frictionExplicit
        frictionMIT
        frictionMiller
        Frictionless
        frictionWeymouth
        frictionPanhandle
        frictionResistance     ' Used when processing slurry
    End Enum
    
    ''' <summary>
    ''' Fifteen combo kinds, 0 to 14, ending at CostDB. The pipe combo text strings further down
    ''' cover InitialFlow to CostDB, except that no text field is declared for
    ''' gePipeHTResistanceCombo (7).
    ''' </summary>
    Public Enum geEditGridComboBoxesEnum
        gePipeNoCombo = 0
        gePipeInitialFlowCombo
        gePipeShowOnWorkspaceCombo
        gePipeNotesCombo
        gePipeDesignLimitsCombo
        gePipeLossesCombo
        gePipeConstraintsCombo
        gePipeHTResistanceCombo
        gePipeHTFluidInternalCombo
        gePipeHTPipeWallCombo
        gePipeHTExternalCombo
        gePipeHTInsulation1Combo
        gePipeHTInsulation2Combo
        gePipeHTInsulation3Combo
        gePipeCostDBCombo
        gePipeEditGridComboBoxesMax = 14
    End Enum
    
    ''' <summary>
    ''' Nine kinds, 0 to 8. Each of the eight nonzero kinds has a matching geJct...ComboText field
    ''' further down.
    ''' </summary>
    Public Enum geEditJctGridComboBoxesEnum
        geJctNoCombo = 0
        geJctShowOnWorkspaceCombo
        geJctNotesCombo
        geJctDesignLimitsCombo
        geJctConstraintsCombo
        geJctInitialPressureCombo
        geJctCostDBCombo
        geJctEnergyCostDBCombo
        geJctInitialTemperatureCombo
        geJctEditGridComboBoxesMax = 8
    End Enum
    
    ''' <summary>
    ''' Six list actions, 0 to 5. geJctMax equals geJctGridComboDivider.
    ''' </summary>
    Public Enum geJctGridComboListEnum
        geJctGridComboReplace = 0
        geJctGridComboReplaceAll
        geJctGridComboAdd
        geJctGridComboUpdate
        geJctGridComboRemove
        geJctGridComboDivider
        geJctMax = 5
    End Enum
    
    ''' <summary>
    ''' Fourteen list actions, 0 to 13. gePipeMax equals gePipeGridComboDivider, and the aliases
    ''' below point at these members.
    ''' </summary>
    Public Enum gePipeGridComboListEnum
        gePipeGridComboReplace = 0
        gePipeGridComboReplaceAll
        gePipeGridComboAdd
        gePipeGridComboUpdate
        gePipeGridComboRemove
        gePipeGridComboApply
        gePipeGridComboApplyAll
        gePipeGridComboUnapply
        gePipeGridComboUnapplyAll
        gePipeGridComboHTConvection
        gePipeGridComboHTConductivity
        gePipeGridComboHTThickness
        gePipeGridComboHTAreaRatio
        gePipeGridComboDivider
        gePipeMax = 13
        ''' <summary>
        ''' The names the pipe data code gives the same choices when it applies a global change.
        ''' </summary>
        geReplaceChange = gePipeGridComboReplace
        geReplaceAllChange = gePipeGridComboReplaceAll
        geSelectiveChangeApplication = gePipeGridComboAdd
        geSelectiveChangeModify = gePipeGridComboUpdate
        geSelectiveChangeRemove = gePipeGridComboRemove
        geSelectiveChangeApplyOn = gePipeGridComboApply
        geSelectiveChangeConvection = gePipeGridComboHTConvection
        geSelectiveChangeConductivity = gePipeGridComboHTConductivity
        geSelectiveChangeThickness = gePipeGridComboHTThickness
        geSelectiveChangeAreaRatio = gePipeGridComboHTAreaRatio
    End Enum
    
    ''' <summary>
    ''' gendebugNone is 0 and the fourteen debug areas count 1 to 14. GeneralDebugFlag is typed with
    ''' this enum.
    ''' </summary>
    Public Enum gendebugEnum
        gendebugNone = 0
        gendebugSpecWinClose
        gendebugFormUnload
        gendebugSkipUnload
        gendebugStatup
        gendebugFileRedirect
        gendebugHardKey
        gendebugModelRun
        gendebugSPPIDImport
        gendebugJalbeliaProps
        gendebugPipeSameAs
        gendebugMatLib
        gendebugTees
        gendebugCPLoad
        gendebugInterCancel
    End Enum
    
    ''' <summary>
    ''' Ten multipliers, 1 to 10, end at globalmultMax. The three material multipliers added below
    ''' are 11 to 13, outside that bound.
    ''' </summary>
    Public Enum globalmultEnum
        globalmultPipeMaterial = 1
        globalmultPipeInstallation = 2
        globalmultPipeMaintenance = 3
        globalmultJctMaterial = 4
        globalmultJctInstallation = 5
        globalmultJctMaintenance = 6
        globalmultJctOperation_DEAD = 7
        globalmultAddLossMaterial = 8
        globalmultAddLossInstallation = 9
        globalmultAddLossMaintenance = 10
        globalmultMax = 10
        ' Material multipliers of flanges, penetration reinforcement and elbow losses, after the
        ' others.
        globalmultFlangeMaterial = 11
        globalmultPenReinforMaterial = 12
        globalmultElbowLossMaterial = 13
    End Enum
    
    ''' <summary>
    ''' Top 0, Bottom 1, Left 2, Right 3, and Outline 4 for all sides.
    ''' </summary>
    Public Enum gridcellborderEnum
        gridcellborderTop = 0
        gridcellborderBottom
        gridcellborderLeft
        gridcellborderRight
        gridcellborderOutline
    End Enum
    
    ''' <summary>
    ''' Unavailable 0, Use 1, Ignore 2. pfaAccessEnum repeats exactly these values.
    ''' </summary>
    Public Enum gscAccessEnum
        gscAccessUnavailable = 0
        gscAccessUse
        gscAccessIgnore
    End Enum
    
    ''' <summary>
    ''' Columns 1 to 22, matching NUM_HEX_SUM_OUT, with hexsumToIn last.
    ''' </summary>
    Public Enum hexsumOutputEnum
        hexsumVolumeFlow = 1
        hexsumMassFlow = 2
        hexsumDP = 3
        hexsumDH = 4
        hexsumDToLoss = 5
        hexsumTOut = 6
        hexsumHeatRateIn = 7
        hexsumName = 8
        hexsumTubeVel = 9
        hexsumSecondFluidOutTemp = 10
        hexsumVolumeFlowAcc = 11
        hexsumMassFlowAcc = 12
        hexsumEnergyAcc = 13
        hexsumTIn = 14
        hexsumSecondFluidInTemp = 15
        hexsumThermalLink = 16
        hexsumLMTD = 17
        hexsumType = 18
        hexsumDPo = 19
        hexsumDTLoss = 20
        hexsumToOut = 21
        hexsumToIn = 22
    End Enum
    
    ''' <summary>
    ''' Four icon sizes, 0 to 3.
    ''' </summary>
    Public Enum iconEnum
        iconSmall = 0
        iconnormal
        iconLarge
        iconBitmap64
    End Enum
    
    ''' <summary>
    ''' Open is 0, so an unset junction status reads as open. jctstatusMax is 4, equal to Closing.
    ''' </summary>
    Public Enum jctstatusEnum
        jctstatusOpen = 0
        jctstatusClosed
        jctstatusInadequate
        jctstatusOpening
        jctstatusClosing
        jctstatusMax = 4
    End Enum
    
    ''' <summary>
    ''' User-specified is 0 and the two database sources are 1 and 2.
    ''' </summary>
    Public Enum kSourceEnum
        kSourceUserSpecified = 0
        kSourceMSTDatabase
        kSourceInsulationDatabase
    End Enum
    ''' <summary>
    ''' English 0 through Chinese 6, plus UserSpecified at 99. These match the LANG_ constants
    ''' further down number for number.
    ''' </summary>
    Public Enum languageFileNames
        English = 0
        French
        Spanish
        German
        Italian
        Japanese
        Chinese
        UserSpecified = 99
    End Enum
    
    ''' <summary>
    ''' Counts 0 to 8. logfileChempak takes 1, so the module entries here sit one higher than in
    ''' ModuleEnum (GSC is 2 here, 1 there), and the two enums' values cannot be used
    ''' interchangeably.
    ''' </summary>
    Public Enum logfileTypeEnum
        logfileApp = 0
        logfileChempak
        logfileGSC
        logfileXTS
        logfileSSL
        logfileAPS
        logfileANS
        logfilePFA
        logfileCST
    End Enum
    
    ''' <summary>
    ''' Counting from -6 puts lossModelNone at -1 and lossModelSpecific at 0, so an unset field
    ''' reads as Specific. The aliases come out as K 1, FixedCv 0, CvVariable 5, FixedKv 7 and
    ''' KvVariable 8.
    ''' </summary>
    Public Enum lossModelEnum
        lossModelCraneSmthBend = -6
        lossModelKvsDdivfT
        lossModelKvsD
        lossModelKdivfT
        lossModelFromTable
        lossModelNone
        lossModelSpecific
        lossModelKConstant
        lossModelKVariable
        lossModelPolynomial
        lossModelHexTubes
        lossModelCvPolynomial
        lossModelOpenPct_DEAD
        lossModelKv_metric
        lossModelKvPoly_metric
        lossModelDarby3K
        lossModelEquivLength
        lossModelSwingCheckValveWithIntertia
        ''' <summary>
        ''' The names the valve forms use for the same models.
        ''' </summary>
        K = lossModelKConstant
        FixedCv = lossModelSpecific
        FixedKv = lossModelKv_metric
        CvVariable = lossModelCvPolynomial
        KvVariable = lossModelKvPoly_metric
    End Enum
    
    ''' <summary>
    ''' Values restart at magnitudeEqualOrLessThan, so the lower-bound and upper-bound names share
    ''' 0, 1 and 2. A stored number cannot say which side or which alias was meant.
    ''' </summary>
    Public Enum magnitudeValueTypeEnum
        magnitudeGreaterThanOrEqualTo = 0
        magnitudeGreaterThan
        magnitudeNoMinimum
        ''' <summary>
        ''' Written as 0 again, so magnitudeLessThan becomes 1 and magnitudeNoMaximum 2, matching
        ''' the three minimum-side names.
        ''' </summary>
        magnitudeEqualOrLessThan = 0
        magnitudeLessThan
        magnitudeNoMaximum
        ''' <summary>
        ''' Other names the checks use for the same three kinds: 0 lets the limit itself pass, 1
        ''' rejects it, 2 sets no limit on that side.
        ''' </summary>
        Inclusive = 0
        Exclusive = 1
        NoLimit = 2
        magnitudeValueTypeInclusive = 0
        magnitudeValueTypeExclusive = 1
        magnitudeValueTypeNone = 2
        isGreaterThanOrEqualTo = 0
        isGreaterThan = 1
        isLessthanOrEqualTo = 0
        greaterequal = 0
        greaterthan = 1
        MagLessThanOrEqual = 0
        MagLessThan = 1
        MagNone = 2
        maxInclusive = 0
        maxExclusive = 1
        ExclusiveMinimum = 1
        POSITIVE_MAG = 1
        OPEN_INTERVAL_MAG = 1
        magnitudeCanBeGreaterThan = 1
        magnitudeCanBeEqualTo = 0
        Absolute = 0
        RESTRICTED_TO = 0
        Zero = 0
        Small = 1
        dimensionlessValue = 0
        velocityValue = 1
        noNegValue = 2
        NOT_FROM_DB = 2
        notused = 2
    End Enum
    
    ''' <summary>
    ''' Ten images, 0 to 9. SetMaterialIconImages adds its resources in this order, so each value is
    ''' the index of its image in MaterialIcons.
    ''' </summary>
    Public Enum materialimageEnum
        imageMaster = 0
        imageMaterialAFT
        imageMaterialNetwork
        imageMaterialUser
        imageSizeAFT
        imageSizeNetwork
        imageSizeUser
        imageTypeAFT
        imageTypeNetwork
        imageTypeUser
    End Enum
    
    ''' <summary>
    ''' Three matrix methods, 0 to 2.
    ''' </summary>
    Public Enum mtrxEnum
        mtrxGaussElim = 0
        mtrxGaussElimWithPivoting
        mtrxLUDecomp
    End Enum
    
    ''' <summary>
    ''' Starts at 1, so the four kinds are 1 to 4.
    ''' </summary>
    Public Enum nonNewtConsts
        nonNewtPipeAddLoss = 1
        nonNewtJctK
        nonNewtJctSpecial
        nonNewtJctPolys
    End Enum
    
    ''' <summary>
    ''' The five comparisons run 0 to 4, ending at operatorStateLast. operatorStateEqual is 5, one
    ''' past it, and is kept for state data as its trailing comment says.
    ''' </summary>
    Public Enum operatorEnum
        operatorGreaterThan = 0
        operatorGreaterThanEqual
        operatorEqualTo
        operatorLessThanEqual
        operatorLessThan
        operatorStateLast = 4
        operatorStateEqual
    End Enum 'Special case, used for State data instead of Parameter/Value
    
    ''' <summary>
    ''' Four summary kinds, 0 to 3.
    ''' </summary>
    Public Enum optSummaryEnum
        optSummaryConstraints = 0
        optSummaryRangeSets
        optSummaryLinking
        optSummaryCostDatabases
    End Enum
    
    ''' <summary>
    ''' optlevelJctNA is -1, so the list counts None 0, DependentDesignCase 1, CostReportOnly 2,
    ''' CostInObjective 3, Continous 4 and Discrete 5. An unset field reads as None.
    ''' </summary>
    Public Enum optlevelEnum
        optlevelJctNA = -1
        optlevelNone
        optlevelDependentDesignCase
        optlevelCostReportOnly
        optlevelCostInObjective
        optlevelContinous
        optlevelDiscrete
        ''' <summary>
        ''' The names the sizing code uses: cost left out, cost counted without resizing, and the
        ''' size changed when the object is sized.
        ''' </summary>
        optlevelCostExclude = optlevelNone
        optlevelCostIncludeCostNoResize = optlevelCostInObjective
        optlevelCostChangeSizeIfOpt = optlevelDiscrete
    End Enum
    
    ''' <summary>
    ''' Installation, Maintenance and Downtime count on to 2, 3 and 4, and the members after
    ''' Operation's 9 take 11 to 14. optobjCostTypeMaxEngineering (13) and optobjCostTypeLastValue
    ''' (14) coincide with PipeWeight and PipeFluidWeight.
    ''' </summary>
    Public Enum optobjCostTypeEnum
        optobjCostTypeMaterial = 1
        optobjCostTypeInstallation
        optobjCostTypeMaintenance
        optobjCostTypeDowntime
        optobjCostTypeOperation = 9 'This is the last monetary output 
        optobjCostTypeMaxMonetary = 3 'Monetary cost value 
        optobjCostTypeFlowVolume = 11
        optobjCostTypeInnerSurface
        optobjCostTypePipeWeight
        optobjCostTypePipeFluidWeight
        optobjCostTypeMaxEngineering = 13
        optobjCostTypeLastValue = 14
        ''' <summary>
        ''' Cost types of the sizing objective that take the free numbers.
        ''' </summary>
        optobjCostTypeNone = 0
        optobjCostTypeFixedCost = 5
        optobjCostTypeShippingCost = 6
        optobjCostTypeFittingsLosses = 7
        optobjCostTypePower = 8
        optobjCostTypeReynoldsNumber = 15
    End Enum
    
    ''' <summary>
    ''' Twelve groups from Pressure at 1 to Other at 12, with no member at 0.
    ''' </summary>
    Public Enum outgroupEnum
        outgroupPressure = 1
        outgroupFlow
        outgroupTemp
        outgroupEnthalpy
        outgroupDensity
        outgroupEntropy
        outgroupTransport
        outgroupFluid
        outgroupGeometry
        outgroupThermal
        outgroupOptimization
        outgroupOther
    End Enum
    
    ''' <summary>
    ''' Text 0, List 1, Grid 2.
    ''' </summary>
    Public Enum outputControlTypeEnum
        outputControlTypeText = 0
        outputControlTypeList = 1
        outputControlTypeGrid = 2
    End Enum
    
    ''' <summary>
    ''' Nine value kinds, 0 to 8. paramValMaxMin, at 0, is the default.
    ''' </summary>
    Public Enum paramValEnum
        paramValMaxMin = 0
        paramValMax
        paramValMin
        paramValTime
        paramValAnimateOutfile
        paramValAnimateSolver
        paramValSteadyState
        paramValDesignAlertMax
        paramValDesignAlertMin
    End Enum
    
    ''' <summary>
    ''' Sixteen gradeline kinds, 0 to 15. The member None must be written
    ''' paramValGradelineEnum.None, because the module also declares an Integer constant None.
    ''' </summary>
    Public Enum paramValGradelineEnum
        None = 0
        Elevation
        HGLMax
        HGLMin
        EGLMax
        EGLMin
        HGLAnimateOutfile
        HGLAnimateSolver
        EGLAnimateOutfile
        EGLAnimateSolver
        EGLSteadyState
        HGLSteadyState
        EGLDesignAlertMax
        HGLDesignAlertMax
        EGLDesignAlertMin
        HGLDesignAlertMin
    End Enum
    
    ''' <summary>
    ''' Same three values as gscAccessEnum: Unavailable 0, Use 1, Ignore 2.
    ''' </summary>
    Public Enum pfaAccessEnum
        pfaAccessUnavailable = 0
        pfaAccessUse
        pfaAccessIgnore
    End Enum
    
    ''' <summary>
    ''' Three properties, 0 to 2, with pipeInsulationMax at 2.
    ''' </summary>
    Public Enum pipeInsulationPropertyEnum
        pipeInsulationPropertyDensity = 0
        pipeInsulationPropertyConductivity
        pipeInsulationPropertySpecificHeat
        pipeInsulationMax = 2
    End Enum
    
    ''' <summary>
    ''' None is 0, External 1, Internal 2.
    ''' </summary>
    Public Enum pipeInsulationType
        pipeInsulationNone = 0
        pipeInsulationExternal
        pipeInsulationInternal
    End Enum
    
    ''' <summary>
    ''' Two correlations, and pipeIntConvectionLast is 1, equal to Gnielinski.
    ''' </summary>
    Public Enum pipeIntConvectionEnum
        pipeIntConvectionDittusBoelter = 0
        pipeIntConvectionGnielinski
        pipeIntConvectionLast = 1
    End Enum
    
    Public Enum pipeMaterialDensityEnum
        pipeMaterialTypeDensity = 0     ' Used for Above Ground 
        pipeMaterialTypeWeightPerLength ' Used for Submerged 
    End Enum
    
    ''' <summary>
    ''' Five properties, 0 to 4. pipeMaterialMax equals pipeMaterialPropertyPoissonRatio.
    ''' </summary>
    Public Enum pipeMaterialPropertyEnum
        pipeMaterialPropertyDensity = 0
        pipeMaterialPropertyConductivity
        pipeMaterialPropertySpecificHeat
        pipeMaterialPropertyBulkModulus
        pipeMaterialPropertyPoissonRatio
        pipeMaterialMax = 4
    End Enum
    
    ''' <summary>
    ''' Radial is 0 and Linear is 1.
    ''' </summary>
    Public Enum pipeResistanceTypeEnum
        pipeResistanceRadial = 0
        pipeResistanceLinear
    End Enum
    
    ''' <summary>
    ''' Eight restraint kinds, 0 to 7. pipeRestraintMax equals pipeRestraintTunnel.
    ''' </summary>
    Public Enum pipeRestraintEnum
        pipeRestraintUserSpecified = 0
        pipeRestraintThinAnchorUp
        pipeRestraintThinAnchorThrough
        pipeRestraintThinExpansions
        pipeRestraintThickAnchorUp
        pipeRestraintThickAnchorThrough
        pipeRestraintThickExpansions
        pipeRestraintTunnel
        pipeRestraintMax = 7
    End Enum
    
    ''' <summary>
    ''' Six output choices, 0 to 5. pipeTransOutFileLast equals pipeTransOutFileUser.
    ''' </summary>
    Public Enum pipeTransOutFileEnum
        'This data in the TRN file
        pipeTransOutFileAll = 0
        pipeTransOutFileInOut
        pipeTransOutFileIn
        pipeTransOutFileOut
        pipeTransOutFileNone
        pipeTransOutFileUser
        pipeTransOutFileLast = 5
    End Enum
    
    ''' <summary>
    ''' Horizontal is 0 and Mixed is 3.
    ''' </summary>
    Public Enum pipeorientationEnum
        pipeorientationHorizontal = 0
        pipeorientationVertical
        pipeorientationAngled
        pipeorientationMixed
    End Enum
    
    ''' <summary>
    ''' Each value is written out, 0 to 7. NoProtection, at 0, is what every ProtectionMode field
    ''' holds before assignment.
    ''' </summary>
    Public Enum protectmodeEnum
        protectmodeNoProtection = 0
        protectmodeHardwareKey = 1
        protectmodeToken = 2
        protectmodeNetworkKey = 3
        protectmodeUSBKey = 4
        protectmodeCrypKey = 5
        protectmodeSeminar = 6
        protectmodeELicense = 7
    End Enum
    
    ''' <summary>
    ''' Columns 1 to 46, matching NUM_PUMP_SUM_OUT, with pumpsumSteadyCurveType last.
    ''' </summary>
    Public Enum pumpsumOutputEnum
        pumpsumVolumeFlow = 1
        pumpsumMassFlow = 2
        pumpsumDP = 3
        pumpsumDH = 4
        pumpsumOverallEff = 5
        pumpsumSpeed = 6
        pumpsumOverallPower = 7
        pumpsumBEP = 8
        pumpsumPctBEP = 9
        pumpsumNPSHA = 10
        pumpsumNPSHR = 11
        pumpsumCH = 12
        pumpsumCQ = 13
        pumpsumCE = 14
        pumpsumName = 15
        pumpsumIdealPower = 16
        pumpsumShaftPower = 17
        pumpsumMotorPower = 18
        pumpsumPumpEff = 19
        pumpsumMotorEff = 20
        pumpsumVFDEff = 21
        pumpsumVolumeFlowAcc = 22
        pumpsumMassFlowAcc = 23
        pumpsumOverallPowerAcc = 24
        pumpsumIdealPowerAcc = 25
        pumpsumShaftPowerAcc = 26
        pumpsumMotorPowerAcc = 27
        pumpsumNPSHMarginAbsolute = 28
        pumpsumNumPumps = 29
        pumpsumImpellerInfo = 30
        pumpsumModel = 31
        pumpsumDPo = 32
        pumpsumCompRatio = 33
        pumpsumBEPMass = 34
        pumpsumPoly = 35
        pumpsumEnergyCost = 36
        pumpsumNPSHMarginRatio = 37
        pumpsumRFr = 38
        pumpsumRFq = 39
        pumpsumRFd = 40
        pumpsumRFt = 41
        pumpsumPStaticIn = 42
        pumpsumPStaticOut = 43
        pumpsumPStagIn = 44
        pumpsumPStagOut = 45
        pumpsumSteadyCurveType = 46
    End Enum
    
    ''' <summary>
    ''' Four columns, 0 to 3: from and to percent, then closing and opening rate.
    ''' </summary>
    Public Enum rategridcolsEnum
        rategridcolsFromPercent = 0
        rategridcolsToPercent
        rategridcolsClosingRate
        rategridcolsOpeningRate
    End Enum
    
    ''' <summary>
    ''' NoCorrection 0, WaterAtSTP 1, UserSpecified 2. The name UserSpecified is also in
    ''' languageFileNames with the value 99, so it must be qualified.
    ''' </summary>
    Public Enum refdensityEnum
        NoCorrection = 0
        WaterAtSTP
        UserSpecified
    End Enum
    
    ''' <summary>
    ''' Seven flags, 0 to 6.
    ''' </summary>
    Public Enum rtfFlagEnums
        rtfPFlagHGL = 0
        rtfPFlagPressure
        rtfPFlagNPSH
        rtfPFlagNPSP
        rtfPFlagEff
        rtfPFlagPower
        rtfPFlagHeatRate
    End Enum
    
    ''' <summary>
    ''' Five temperature flags, 0 to 4.
    ''' </summary>
    Public Enum rtfTemperatureFlagEnums
        rtfTFlagDensity = 0
        rtfTFlagViscosity
        rtfTFlagSpecificHeat
        rtfTFlagThermalConductivity
        rtfTFlagVaporPressure
    End Enum
    
    ''' <summary>
    ''' Instant 0, Time 1, Pressure 2, Never 3.
    ''' </summary>
    Public Enum rvOpenCloseTypeEnum
        rvOpenCloseTypeInstant = 0
        rvOpenCloseTypeTime
        rvOpenCloseTypePressure
        rvOpenCloseTypeNever
    End Enum
    
    Public Enum rvVariableDataTypeEnum
        rvVariableDataTypeLinear = 0
        rvVariableDataTypeNonLinear
    End Enum
    
    ''' <summary>
    ''' Save 0, Restore 1, Clear 2.
    ''' </summary>
    Public Enum saverestoreEnum
        dataSave = 0
        dataRestore
        dataClear
    End Enum
    
    ''' <summary>
    ''' Starts at 1, so the four tables are 1 to 4 and scaletableMax equals scaletableCv.
    ''' </summary>
    Public Enum scaletableEnum
        scaletableSize = 1
        scaletableTime
        scaletablePower
        scaletableCv
        scaletableMax = 4
    End Enum
    
    ''' <summary>
    ''' Nine separators, 0 to 8. The aliases below reuse 0, 1 and 2, so comma, blank and tab each
    ''' have several names.
    ''' </summary>
    Public Enum sepTypeEnum
        SepTypeComma = 0
        septypeBlank
        sepTypeTab
        septypeBackSlash
        septypeDoubleSpace
        septypeForwardSlash
        septypeColon
        septypeNone
        septypeCRLF
        ''' <summary>
        ''' Other names the readers use: the comma (for fields written value first, and where
        ''' either form is read), the blank and the tab.
        ''' </summary>
        sepComma = 0
        COMMAsep = 0
        sepType_ValueFirst = 0
        sepOptional = 0
        sepGeneral = 0
        sepblank = 1
        sepTab = 2
    End Enum
    
    ''' <summary>
    ''' slurrytypeNotSet is 0, so an unset field reads as not set. The three types count 1 to 3.
    ''' </summary>
    Public Enum slrSlurryTypeEnum
        slurrytypeNotSet = 0
        slurrytypeNonSettling   'use transport velocity correlation
        slurrytypeSimple       'use Vs, and Robust calculation
        slurrytypeAdvanved     'use Duns/Wasp model
    End Enum
    
    ''' <summary>
    ''' Minimal 0, Simplified 1, Detailed 2.
    ''' </summary>
    Public Enum slurrycalcEnum
        slurrycalcMinimal = 0
        slurrycalcSimplified
        slurrycalcDetailed
    End Enum
    
    ''' <summary>
    ''' None 0 and three modes, 1 to 3.
    ''' </summary>
    Public Enum slurrymodeEnum
        slurrymodeNone = 0
        slurrymodeJalbelia
        slurrymodeSettling
        slurrymodeNonSettling
    End Enum
    
    ''' <summary>
    ''' Same shape as NFPAmodeEnum: Unavailable 0, Disable 1, then the two modules 2 and 3.
    ''' </summary>
    Public Enum slurrymodulesAccessEnum
        slurrymodulesUnavailable = 0
        slurrymodulesDisable = 1
        slurrymodulesSettling = 2
        slurrymodulesNonSettling = 3
    End Enum
    
    ''' <summary>
    ''' Eight properties, 0 to 7. solidsPropertyMax equals solidsPropertyBulkModulus.
    ''' </summary>
    Public Enum solidsPropertyEnum
        SolidsPropertyDensity = 0
        solidsPropertySpecificHeat
        solidsPropertyConductivity
        solidsPropertyD50
        solidsPropertyD85
        solidsPropertyVoVs
        solidsPropertyMExponent
        solidsPropertyBulkModulus
        solidsPropertyMax = 7
    End Enum
    
    ''' <summary>
    ''' None 0, User 1, Database 2.
    ''' </summary>
    Public Enum solidsourceEnum
        solidsourceNone = 0
        solidsourceUser
        solidsourceDatabase
    End Enum
    
    ''' <summary>
    ''' All is 0 and the three solver kinds are 1 to 3.
    ''' </summary>
    Public Enum solverValueTypeEnum
        solverValueTypeAll = 0
        solverValueTypeXTS
        solverValueTypeGSC
        solverValueTypeOptimization
    End Enum
    
    ''' <summary>
    ''' Ascending is 0, so an unset sort field sorts ascending.
    ''' </summary>
    Public Enum sortEnum
        sortAscending = 0
        sortDescending
    End Enum
    
    ''' <summary>
    ''' sourceMSTAll is -1, then Material 0, Size 1, Type 2 and None 3. An unset field reads as
    ''' Material, not None.
    ''' </summary>
    Public Enum sourceMSTEnum
        sourceMSTAll = -1
        sourceMSTMaterial = 0
        sourceMSTSize
        sourceMSTType
        sourceMSTNone
    End Enum
    
    ''' <summary>
    ''' Six usages, 0 to 5. Normal is the default.
    ''' </summary>
    Public Enum specwinUsageEnum
        specwinUsageNormal = 0
        specwinUsageGlobalEdit
        specwinUsageCustomJctEdit
        specwinUsageDataReview
        specwinUsageCustomJctReview
        specwinUsageNormalNoJump
    End Enum
    
    ''' <summary>
    ''' Undefined 0, Defined 1, Both 2, and CLOSED written out as 3.
    ''' </summary>
    Public Enum statusEnum
        statusUndefined = 0
        statusDefined
        statusBoth
        ' A closed object (as a valve's status).
        CLOSED = 3
    End Enum
    
    ''' <summary>
    ''' tabIconsNothing is -1. The other members run 0 to 11 in the order SetTabIconImages adds its
    ''' images, so each value is an image index in TabIcons.
    ''' </summary>
    Public Enum tabIconsEnum
        tabIconsNothing = -1
        tabIconsFittings = 0
        tabIconsTransient
        tabIconsHeat
        tabIconsDesignAlerts
        tabIconsOptional
        tabIconsCost
        tabIconsCostConstraints
        tabIconsNotes
        tabIconsOptimize
        tabIconsOptimizeConstraints
        tabIconsConstraints
        tabIconsVariableSpeed
    End Enum
    
    ''' <summary>
    ''' Columns 1 to 14, matching NUM_TANK_SUM_OUT. The last two members start with lowercase names
    ''' but keep counting.
    ''' </summary>
    Public Enum tanksumOutputEnum
        TanksumName = 1
        TanksumType = 2
        TanksumLiqHeight = 3
        TanksumSurfaceElev = 4
        TanksumSurfacePressure = 5
        TanksumGasVolume = 6
        TanksumLiquidVolume = 7
        TanksumLiquidMass = 8
        TanksumNetVolumeFlow = 9
        TanksumNetMassFlow = 10
        TanksumVolumeFlowAcc = 11
        TanksumMassFlowAcc = 12
        tanksumTemperature = 13
        tanksumGasMass = 14
    End Enum
    
    ''' <summary>
    ''' Columns 1 to 39. transFilePipeLast equals transFilePipeDensity and NUM_PIPE_TRANS_OUT.
    ''' </summary>
    Public Enum transFilePipeEnum
        transFilePipePressureStag = 1
        transFilePipePressureStatic = 2
        transFilePipeEGL = 3
        transFilePipeHGL = 4
        transFilePipeMassFlow = 5
        transFilePipeMassFlowUp = 6
        transFilePipeMassFlowDown = 7
        transFilePipeVolFlow = 8
        transFilePipeVolFlowUp = 9
        transFilePipeVolFlowDown = 10
        transFilePipeVelocity = 11
        transFilePipeVelocityUp = 12
        transFilePipeVelocityDown = 13
        transFilePipeVaporVolume = 14
        transFilePipeElevation = 15
        transFilePipeCumLength = 16
        transFilePipeMassFlowIntegrated = 17
        transFilePipeMassFlowUpIntegrated = 18
        transFilePipeMassFlowDownIntegrated = 19
        transFilePipeVolFlowIntegrated = 20
        transFilePipeVolFlowUpIntegrated = 21
        transFilePipeVolFlowDownIntegrated = 22
        transFilePipeLiquidHeight = 23
        transFilePipeLiquidElevation = 24
        transFilePctLiquidFull = 25
        transFileLiquidStation = 26
        transFilePipeName = 27
        transFilePipeVmVsm = 28
        transFilePipeIm = 29
        transFilePipeFFactor = 30
        transFilePipeReynoldsNum = 31
        transFilePipeReynoldsNumUp = 32
        transFilePipeReynoldsNumDown = 33
        transFilePipeEnthalpy = 34
        transFilePipeEnthalpyStag = 35
        transFilePipeTemperature = 36
        transFilePipeTemperatureStag = 37
        transFilePipeMachNumber = 38
        transFilePipeDensity = 39
        transFilePipeLast = 39
    End Enum
    
    ''' <summary>
    ''' Columns 1 to 52. transjctOutLast equals transJctOutTurbineGateOpenPct and
    ''' NUM_JCT_TRANS_GRAPH.
    ''' </summary>
    Public Enum transJctOutEnum
        transJctOutGasAccumVolume = 1
        transJctOutGasAccumInMassFlow = 2
        transJctOutGasAccumInVolFlow = 3
        transJctOutGasAccumPressure = 4
        transJctOutPumpSpeed = 5
        transJctOutSprayOutMassFlow = 6
        transJctOutSprayOutVolFlow = 7
        transJctOutSprayOutMassFlowIntegrated = 8
        transJctOutSprayOutVolFlowIntegrated = 9
        transJctOutSurgeTankInMassFlow = 10
        transJctOutSurgeTankInVolFlow = 11
        transJctOutSurgeTankInMassFlowIntegrated = 12
        transJctOutSurgeTankInVolFlowIntegrated = 13
        transJctOutSurgeTankLiquidHeight = 14
        transJctOutSurgeTankGradeline = 15
        transJctOutVacuumValveInMassFlow = 16
        transJctOutVacuumValveInVolFlow = 17
        transJctOutVacuumValveGasMassTotal = 18
        transJctOutVacuumValveGasVolumeTotal = 19
        transJctOutBranchOutMassFlow = 20
        transJctOutBranchOutVolFlow = 21
        transJctOutBranchOutMassFlowIntegrated = 22
        transJctOutBranchOutVolFlowIntegrated = 23
        transJctOutValveCv = 24
        transJctOutControlValveCv = 25
        transJctOutCheckValveCv = 26
        transJctOutReliefValveCv = 27
        transJctOutReliefValveOutMassFlow = 28
        transJctOutReliefValveOutVolFlow = 29
        transJctOutReliefValveOutMassFlowIntegrated = 30
        transJctOutReliefValveOutVolFlowIntegrated = 31
        transJctOutWeirMassFlow = 32
        transJctOutWeirVolFlow = 33
        transJctOutWeirMassFlowIntegrated = 34
        transJctOutWeirVolFlowIntegrated = 35
        transJctOutWeirUpLiquidHeight = 36
        transJctOutWeirDownLiquidHeight = 37
        transJctOutWeirUpGradeline = 38
        transJctOutWeirDownGradeline = 39
        transJctOutValveKv_Metric = 40
        transJctOutControlValveKv_Metric = 41
        transJctOutCheckValveKv_Metric = 42
        transJctOutReliefValveKv_Metric = 43
        transJctOutValveK = 44
        transJctOutControlValveK = 45
        transJctOutCheckValveK = 46
        transJctOutReliefValveK = 47
        transJctOutValvePctOpen = 48
        transJctOutControlValvePctOpen = 49
        transJctOutLiqAccumVolume = 50
        transJctOutTurbineSpeed = 51
        transJctOutTurbineGateOpenPct = 52
        transjctOutLast = 52
    End Enum
    
    ''' <summary>
    ''' First 0 and Second 1. transientTransientEnum below holds the same two values under other
    ''' names.
    ''' </summary>
    Public Enum transientEventEnum
        transientEventFirst = 0
        transientEventSecond
    End Enum
    
    ''' <summary>
    ''' NotUsed is -1 and None is 0, so an unset field reads as None.
    ''' </summary>
    Public Enum transientSpecConEnums
        transientSpecConNotUsed = -1
        transientSpecConNone = 0
        transientSpecConIgnore
        transientSpecConInfinitePipe
    End Enum
    
    Public Enum transientTransientEnum
        transientTransientFirst = 0
        transientTransientSecond
    End Enum
    
    ''' <summary>
    ''' FixedValue is 0 and FromPctOpenTable is 1.
    ''' </summary>
    Public Enum valveCvKvTableTypeEnum
        valveCvKvFixedValue = 0
        valveCvKvFromPctOpenTable
    End Enum
    
    ''' <summary>
    ''' Closing is 0 and Opening is 1.
    ''' </summary>
    Public Enum valveMaxRateEnum
        valveMaxRateClosing = 0
        valveMaxRateOpening
    End Enum
    
    ''' <summary>
    ''' Handbook 0, User 1, Darby3K 2, EquivLength 3.
    ''' </summary>
    Public Enum valveSourceEnum
        valveSourceHandbook = 0
        valveSourceUser
        valveSourceDarby3K
        valveSourceEquivLength
    End Enum
    
    ''' <summary>
    ''' Columns 1 to 24, matching NUM_VALVE_SUM_OUT, with valvesumKvEst last.
    ''' </summary>
    Public Enum valvesumOutputEnum
        valvesumType = 1
        valvesumVolumeFlow = 2
        valvesumMassFlow = 3
        valvesumDP = 4
        valvesumDH = 5
        valvesumPInlet = 6
        valvesumCv = 7
        valvesumK = 8
        valvesumOpenPct = 9
        valvesumArea = 10
        valvesumState = 11
        valvesumName = 12
        valvesumOrificeArea = 13
        valvesumOrificeDiameter = 14
        valvesumVolumeFlowAcc = 15
        valvesumMassFlowAcc = 16
        valvesumPOutlet = 17
        valvesumDPStatic = 18     ' Static pressure drop from in to out 
        valvesumFP = 19
        valvesumFR = 20
        valvesumRev = 21
        valvesumCvEst = 22
        valvesumKv = 23
        valvesumKvEst = 24
    End Enum
    
    ''' <summary>
    ''' Eight viscosity models, 0 to 7. viscNewtonian, at 0, is the default.
    ''' </summary>
    Public Enum viscModelConsts
        viscNewtonian = 0
        viscDuffy
        viscBH
        viscPowerLaw
        viscBingham
        viscWilsonAddieClift
        viscNonNewtonianScaleup
        viscSRC2Layer
    End Enum
    
    ''' <summary>
    ''' The explicit 4 and 5 equal what counting on from 0 would give, so the six modes run 0 to 5
    ''' without a gap.
    ''' </summary>
    Public Enum visualReportModeEnum
        visualreportModeNone = 0
        visualreportModeGroupDrag
        visualreportModeAnnotate
        visualreportModeAnnotationMove
        visualReportModeScroll = 4
        visualreportModeBadAnnotate = 5
    End Enum
    
    ''' <summary>
    ''' wavespeedUserSpecified is 0 and Calculated is 1. WaveSpeedTypeU aliases 0.
    ''' </summary>
    Public Enum wavespeedType
        wavespeedUserSpecified = 0
        wavespeedCalculated
        WaveSpeedTypeU = wavespeedUserSpecified
    End Enum
    
    ''' <summary>
    ''' Eight workspace modes, 0 to 7. workspaceModeNone, at 0, is the default.
    ''' </summary>
    Public Enum workspaceModeEnum
        workspaceModeNone = 0
        workspaceModeDrawSinglePipe
        workspaceModeDrawMultiplePipe
        workspaceModeAnnotate
        workspaceModeRenumberWizard
        workspaceModePan
        workspaceModeZoom
        workspaceModePrepaste
    End Enum
    
    ''' <summary>
    ''' Up 0, DownFormat 1, DownSpecial 2.
    ''' </summary>
    Public Enum wsTBBtnStateEnum
        wsTBBtnStateUp = 0
        wsTBBtnStateDownFormat
        wsTBBtnStateDownSpecial
    End Enum
    
    ''' <summary>
    ''' The model's pipes and junctions, each array Nothing until ReDim. Junctions of every type are
    ''' held as the common CJctCommon type.
    ''' </summary>
    Public PipeObj() As CPipe
    Public JctObj() As CJctCommon
    
    ''' <summary>
    ''' One array per junction type, each typed CJctCommon like JctObj and each Nothing until sized.
    ''' No count field for them is declared in this module.
    ''' </summary>
    Public JctAreaChange() As CJctCommon
    Public JctBranch() As CJctCommon
    Public JctCheckValve() As CJctCommon
    Public JctControlValve() As CJctCommon
    Public JctDeadEnd() As CJctCommon
    Public JctPressureKnown() As CJctCommon
    Public JctPump() As CJctCommon
    Public JctReliefValve() As CJctCommon
    Public JctTank() As CJctCommon
    Public JctSpray() As CJctCommon
    Public JctTeeWye() As CJctCommon
    Public JctThreeWayValve() As CJctCommon
    Public JctValve() As CJctCommon
    Public JctVenturi() As CJctCommon
    Public JctFlowKnown() As CJctCommon
    Public JctGenComp() As CJctCommon
    Public JctElbow() As CJctCommon
    Public JctHeatExch() As CJctCommon
    Public JctOrifice() As CJctCommon
    Public JctScreen() As CJctCommon
    ''' <summary>
    ''' A single CJctCommon reference, Nothing until assigned.
    ''' </summary>
    Public AllJctTypeObj As CJctCommon
    Public PathObj() As CPathObj
    ''' <summary>
    ''' A single CPipe reference, separate from the PipeObj array and Nothing until assigned.
    ''' </summary>
    Public GeneralPipeDataObj As CPipe
    Public GeneralDebugValue As Single
    ''' <summary>
    ''' Held as Integer, though chempakStatusEnum lists its three intended values. With Option
    ''' Strict Off either form assigns to the other without a cast.
    ''' </summary>
    Public ChempakStatus As Integer
    Public DebugTokens As Boolean
    Public DebugCheckTime As Boolean
    ''' <summary>
    ''' Starts at gendebugNone (0) since it has no initializer.
    ''' </summary>
    Public GeneralDebugFlag As gendebugEnum
    Public USBNetworkIdleTimeMin As Integer
    ''' <summary>
    ''' Each protect-mode field starts at protectmodeNoProtection (0). The per-module fields follow
    ''' the GSC, XTS, APS, ANS, SSL and PFA names of ModuleEnum.
    ''' </summary>
    Public ProtectionCheckType As protectmodeEnum
    Public ChempakProtectionCheckType As protectmodeEnum
    Public ProtectionMode As protectmodeEnum
    Public ProtectionModeGSC As protectmodeEnum
    Public ProtectionModeXTS As protectmodeEnum
    Public ProtectionModeAPS As protectmodeEnum
    Public ProtectionModeANS As protectmodeEnum
    Public ProtectionModeSSL As protectmodeEnum
    Public ProtectionModePFA As protectmodeEnum
    Public ChempakProtectionMode As protectmodeEnum
    Public AppKeyType As aftHASPKeyType
    Public AppProtectionID As String
    ''' <summary>
    ''' Token states per add-on module, each starting at copyproStateNotValid (0) because the fields
    ''' have no initializer.
    ''' </summary>
    Public GSCTotkenState As copyproStateEnum
    Public SSLTotkenState As copyproStateEnum
    Public PFATotkenState As copyproStateEnum
    Public XTSTotkenState As copyproStateEnum
    Public APSTotkenState As copyproStateEnum
    Public ANSTotkenState As copyproStateEnum
    ''' <summary>
    ''' Per-module enable flags, all False until set.
    ''' </summary>
    Public GSCEnabled As Boolean
    Public SSLEnabled As Boolean
    Public XTSEnabled As Boolean
    Public APSEnabled As Boolean
    Public ANSEnabled As Boolean
    Public PFAEnabled As Boolean
    Public CheckTokenOnlyAtStart As Boolean
    Public SeminarInstall As Boolean
    Public AppRD As String
    Public SemRD As String
    ''' <summary>
    ''' Path and file name strings, Nothing until assigned, so string methods called on them before
    ''' then throw.
    ''' </summary>
    Public DefInternalDBFile As String
    Public INI_FileName As String
    Public UserData_FileName As String
    Public UserAvailDBFileName As String
    Public NetworkAvailDBFileName As String
    Public CustomToolbarFileName As String

    '************** Menu and Toolbar OEM variable **************
    Public MenuLockedState As Integer

    '************** tolerance type for NodeEditor forms **************
    Public Const TOL_ABS As Integer = 0
    ''' <summary>
    ''' Four tolerance kinds: absolute 0, relative 1, either 2, both 3.
    ''' </summary>
    Public Const TOL_REL As Integer = 1
    Public Const TOL_ABS_OR_REL As Integer = 2
    Public Const TOL_ABS_AND_REL As Integer = 3

    ''' <summary>
    ''' Equal to JunctionTypeEnum.MaxJctType (29), written as a separate literal, so the two are
    ''' kept equal only by hand.
    ''' </summary>
    Public Const NumberofJunctionTypes As Integer = 29
    ''' <summary>
    ''' 97 is the character code of lowercase "a". Adding it to an offset gives the letters from
    ''' there onward; for example, 97 + 2 is 99, "c".
    ''' </summary>
    Public Const ANSI_SMALL_A As Integer = 97
    Public Const MOUSE_OVER As Integer = 1
    ''' <summary>
    ''' ALL 0, CURRENT 1, SELECTED_OBJECTS 2 are scope choices. The NOT_LOCKED and IS_LOCKED pair
    ''' just below is 0 and 1.
    ''' </summary>
    Public Const ALL As Integer = 0
    Public Const CURRENT As Integer = 1
    Public Const SELECTED_OBJECTS As Integer = 2
    Public Const NOT_LOCKED As Integer = 0
    Public Const IS_LOCKED As Integer = 1

    '************** Toolbar identifiers **************
    Public Const TB_OUTPUT_QUICKGRAPH As Integer = 481
    ''' <summary>
    ''' Each toolbar identifier has its own number. TB_ATTACHGR (514) is listed after TB_ATTACHVR
    ''' (515), so source order is not numeric order.
    ''' </summary>
    Public Const TB_ATTACHWS As Integer = 511
    Public Const TB_ATTACHMD As Integer = 512
    Public Const TB_ATTACHOP As Integer = 513
    Public Const TB_ATTACHVR As Integer = 515
    Public Const TB_ATTACHGR As Integer = 514
    Public Const TB_NUDGE As Integer = 600
    Public Const TB_ZOOM100 As Integer = 700
    ''' <summary>
    ''' An Integer starting at 0, and a Boolean starting False.
    ''' </summary>
    Public MenuItemFlag As Integer
    Public ToolbarCustomized As Boolean
    Public Const TB_MAINMENU As Integer = 980
    Public Const TB_COMMON As Integer = 0
    Public Const TB_OPTTOOLS As Integer = 6
    Public Const TB_POPUPMENU As Integer = 982
    Public Const TB_POPUPPRIMARY As Integer = 983
    Public Const TB_POPUPALIGN As Integer = 984
    Public Const TB_POPUPNUDGE As Integer = 985
    Public Const TB_POPUPGRAPH As Integer = 986

    ''' <summary>
    ''' A Double with only eight significant digits: it is larger than Math.PI by about 4.6e-8, so
    ''' results built on it differ from Math.PI after roughly the seventh digit.
    ''' </summary>
    Public Const PI As Double = 3.1415927
    ''' <summary>
    ''' Eight significant digits of ln 10 (2.302585093...), smaller by about 9.3e-8. Dividing
    ''' Math.Log(x) by it gives log base 10 to roughly seven digits.
    ''' </summary>
    Public Const LN10 As Double = 2.302585

    ''' <summary>
    ''' Any 0, workspace 1, visual report 2.
    ''' </summary>
    Public Const ANY_ANNOTATE As Integer = 0
    Public Const WS_ANNOTATE As Integer = 1
    Public Const VR_ANNOTATE As Integer = 2

    ''' <summary>
    ''' Shared helper objects, each Nothing until created.
    ''' </summary>
    Public LanguageObj As CLanguage
    Public StringObj As clsString
    Public TransOutFile As CTransientOutput

    '************** Directory types **************
    Public Const APP_DIR As Integer = 1
    ''' <summary>
    ''' Directory kinds 1 to 10, with OTHER_DIR set apart at 99.
    ''' </summary>
    Public Const CUR_DIR As Integer = 2
    Public Const WIN_DIR As Integer = 3
    Public Const SYS_DIR As Integer = 4
    Public Const LOG_DIR As Integer = 5
    Public Const CPLOG_DIR As Integer = 6
    Public Const MODEL_DIR As Integer = 7
    Public Const APP_DATA_DIR As Integer = 8
    Public Const APP_DATA_LOCAL_DIR As Integer = 9
    Public Const APP_DATA_COMMON_DIR As Integer = 10
    Public Const OTHER_DIR As Integer = 99

    '************** Number of output parameters **************
    Public Const NUM_PIPE_OUT As Integer = 167
    ''' <summary>
    ''' Each count equals the highest value of its output enum: pipe 167, junction 66, internal 28,
    ''' optimization 16, pump 46, valve 24, heat exchanger 22, tank 14, cost report 23, heat
    ''' transfer 22, slurry 52. Adding a column means raising both.
    ''' </summary>
    Public Const NUM_JCT_OUT As Integer = 66
    Public Const NUM_PIPE_INTERNAL As Integer = 28
    Public Const NUM_PIPE_OPT_OUT As Integer = 16
    Public Const NUM_PUMP_SUM_OUT As Integer = 46
    Public Const NUM_VALVE_SUM_OUT As Integer = 24
    Public Const NUM_HEX_SUM_OUT As Integer = 22
    Public Const NUM_TANK_SUM_OUT As Integer = 14
    Public Const NUM_COST_REPORT_OUT As Integer = 23
    Public Const NUM_PIPE_HT_OUT As Integer = 22
    Public Const NUM_SLURRY_OUT As Integer = 52

    '************** Output status **************
    Public Const OUTPUT_OK As Integer = 0
    ''' <summary>
    ''' Output status codes 0 to 6. OUTPUT_OK, at 0, is what an unset status field holds.
    ''' </summary>
    Public Const OUTPUT_SEE_GENERAL As Integer = 1
    Public Const OUTPUT_SEE_LOSSES As Integer = 2
    Public Const OUTPUT_NA As Integer = 3
    Public Const OUTPUT_NO_SOLUTION As Integer = 4
    Public Const OUTPUT_SEE_OPTIMIZATION As Integer = 5
    Public Const OUTPUT_GENERAL_ERROR As Integer = 6

    '************** Model status **************
    Public Const MODEL_NORMAL As Integer = 0
    ''' <summary>
    ''' Model status codes 0 to 11. MODEL_NORMAL is 0.
    ''' </summary>
    Public Const MODEL_USER_CLOSED As Integer = 1
    Public Const MODEL_USER_OPENED As Integer = 2
    Public Const MODEL_CLOSED_BY As Integer = 3
    Public Const MODEL_CLOSED_BY_MANY As Integer = 4
    Public Const MODEL_FAILED_CLOSED As Integer = 5
    Public Const MODEL_FAILED_OPEN As Integer = 6
    Public Const MODEL_CRACKED_OPEN As Integer = 7
    Public Const MODEL_INDETERMINENT As Integer = 8
    Public Const MODEL_INDETERMINENT_DOWN As Integer = 9
    Public Const MODEL_INDETERMINENT_UP As Integer = 10
    Public Const MODEL_FAILED_NEVER As Integer = 11

    ''' <summary>
    ''' Special valve 99, Cv 4, Kv 5.
    ''' </summary>
    Public Const TYPE_SPECIALVALVE As Integer = 99
    Public Const TYPE_CV As Integer = 4
    Public Const TYPE_KV As Integer = 5
    ''' <summary>
    ''' A one-character comma used as a separator.
    ''' </summary>
    Public Const Comma As String = ","

    '************** Control valve types **************
    Public Const PRV As Integer = 0
    ''' <summary>
    ''' Control valve kinds 0 to 3, starting with PRV at 0.
    ''' </summary>
    Public Const PSV As Integer = 1
    Public Const FCV As Integer = 2
    Public Const PDCV As Integer = 3

    '************** Relief valve types **************
    Public Const RELIEF_INTERNAL As Integer = 1
    ''' <summary>
    ''' Relief valve kinds 1 to 3, with VALVE_EXIT at -1.
    ''' </summary>
    Public Const RELIEF_EXIT As Integer = 2
    Public Const RELIEF_INLINE_EXIT As Integer = 3
    Public Const VALVE_EXIT As Integer = -1

    '************** Project and application identification *****************
    Public WorkspacePipeLinkColorMode As Integer
    ''' <summary>
    ''' Project strings, Nothing until assigned.
    ''' </summary>
    Public ProjectDir As String
    Public ToolboxLabelStyle As Integer
    Public ProjectName As String
    Public ProjectPathName As String
    ''' <summary>
    ''' An auto-implemented Friend property initialized to an empty string, so unlike the String
    ''' fields around it, it is never Nothing at first read.
    ''' </summary>
    Friend Property ProjectPathNamePrev As String = ""
    Public RefreshQuickFind As Boolean
    ''' <summary>
    ''' Friend and initialized False.
    ''' </summary>
    Friend GraphDataExpand As Boolean = False
    Public ProjectOrigAppVer As String
    Public AppName As String
    Public AFTAppName As String
    Public AppNameVer As String
    Public AFTAppNameVer As String
    Public AppVersion As String
    Public AppLicenseNum As String

    '************** Different application types  *****************
    Public ChempakVersionRequired As String
    ''' <summary>
    ''' Feature switches, all False until set.
    ''' </summary>
    Public MeansCostDataAvailable As Boolean
    Public KBaseEnabled As Boolean
    Public UseFilmReynolds As Boolean
    Public LayoutRead As Boolean
    Public SystemCurveValveStateChangesAllowed As Boolean
    ''' <summary>
    ''' File name strings, Nothing until set.
    ''' </summary>
    Public OutputFileName As String
    Public OutputFilePathName As String
    Public OutputPDFFilePathName As String
    Public OptAFTFileName As String
    Public OptVRDFileName As String

    '************** This variable is for DOT, but only saved, premature for our use *********************************
    Public WorkspaceChangeFlag As Boolean

    '************** Printing font and attributes **************
    Public PrintFontName As String
    ''' <summary>
    ''' Size is a Single, while bold and italic are Integers rather than Booleans.
    ''' </summary>
    Public PrintFontSize As Single
    Public PrintFontBold As Integer
    Public PrintFontItalic As Integer

    '************** Used for Project File Load **************
    Public LastFile(4) As String

    '************** Used to avoid disabling of textboxes/comboboxes and command buttons when optimization items are in a list **************
    '                and to avoid disabling of buttons on iterate form when size runs are in progress
    Public SettingOptimizationList As Boolean
    ''' <summary>
    ''' A Single, so it holds about seven significant digits.
    ''' </summary>
    Public StartTime As Single

    ' Note: There is a one-to-one correspondence with these recent fluids and the
    '       Fluids in the Recent fluid list in the fluid specification menu.
    Friend RecentFluidList() As RecentFluidStruct
    ''' <summary>
    ''' The list starts empty with a count of 0. MaxRecentFluids is a variable initialized to 10,
    ''' not a constant, so code can change the limit at run time.
    ''' </summary>
    Friend NumRecentFluids As Integer = 0
    Friend MaxRecentFluids As Integer = 10
    ''' <summary>
    ''' Both start at annotateNone (0).
    ''' </summary>
    Public AnnotationMode As annotateEnums
    Public VRAnnotationMode As annotateEnums
    Public SpecialValveCurve As Boolean
    Public PipeStaticPressureBoundaryAvailable As Boolean
    ''' <summary>
    ''' An Integer selector starting at 0.
    ''' </summary>
    Public NusseltCorrelation As Integer
    Public UseAlternateSmoothFriction As Boolean
    Public UseAltMomentumMixing As Boolean ' Alternate momentum mixing (currently a hidden feature)
    Public LogUsersToFile As Boolean    '//eLIC May eventually become Users.log path for eLIC Client-Server scheme
    Public OptDebug As Integer
    Public DOTPrint As Boolean
    Public SytaVik As Boolean
    Public UseControlValveOverrides As Boolean
    Public PipesSupportPartiallyFull As Boolean
    Public GraphHotSpot As Boolean  ' Graph Data Dialog Icon Toggle
    Public HideAllAnnotations As Boolean ' Hides (won't print) annotations in workspace and graphs
    Public EnableJalbeliaFeatures As Boolean ' Hidden feature
    Public UseOldJalbeliaProps As Boolean ' Hidden feature
    Public EnableMisaVoFeatures As Boolean
    Public ShowMisaVoMenu As Boolean
    Public EnableDalnoliaConstraints As Boolean
    Public UserMinFlowSplit As Single ' Low Flow Constraint for flow splits
    ''' <summary>
    ''' Held as an Integer rather than a Boolean, starting at 0.
    ''' </summary>
    Public UseStaticPressureAtDeadTee As Integer
    Public EnableHPTFeatures As Boolean
    Public DontLPFForcingFunction As Boolean

    'Choice under Options menu to revert to old VRD methods
    Public UseOldVRDMethods As Boolean

    ''' <summary>
    ''' False until set.
    ''' </summary>
    Public ShowIsoGrid As Boolean

    ''' <summary>
    ''' Force-output switches, False until set.
    ''' </summary>
    Public HideForceSummaryInOutput As Boolean
    Public CalcForcesDuringRun As Boolean
    ''' <summary>
    ''' Integers starting at 0.
    ''' </summary>
    Public WriteOutputForceSetNum As Integer
    Public WriteForceCalcDetails As Integer
    ' The PFA Filter option from Optimization menu.
    Public ShowPFAFilterOption As Boolean = False
    ''' <summary>
    ''' False until set.
    ''' </summary>
    Public ShowPumpSystemCurveExplanation As Boolean

    ''' <summary>
    ''' Starts at 0 since it has no initializer.
    ''' </summary>
    Public GraphMaxTotalPoints As Integer

    '************** This variable is to let the output form know whether to update the basic output grids / lists or not
    Public GraphicsChange As Boolean
    '************** The "object" for the backup class **************
    Public ObjectBackup As CBackup

    '************** tag limits for renumbering procedure **************
    Public Const MIN_TAG As Integer = 1
    ''' <summary>
    ''' Tags run from MIN_TAG 1 to MAX_TAG 99999, and RENUM_TAG is MAX_TAG + 1, so a renumbering tag
    ''' never collides with a valid tag.
    ''' </summary>
    Public Const MAX_TAG As Integer = 99999
    Public Const RENUM_TAG As Integer = 100000

    ''' <summary>
    ''' Explicitly initialized False.
    ''' </summary>
    Public RenumberFlag As Boolean = False

    '************** Company Identifiers **************
    Public CompanyName As String

    '************** Useful for saving variable quickly in using the immediate windows
    Public AwkVariable As Single

    ''' <summary>
    ''' Both False until set.
    ''' </summary>
    Public BatchMode As Boolean
    Public ModelDataEditMode As Boolean

    ''' <summary>
    ''' DemoType and LimitRuns start at 0, the version flags start False, and ComplexityLevel is
    ''' explicitly 0.
    ''' </summary>
    Public DemoType As Integer
    Public AcademicVersion As Boolean
    Public ViewerVersion As Boolean
    Public ComplexityLevel As Integer = 0
    Public LimitRuns As Integer
    Public EXE_Mode As Boolean

    '*************** This package contains systemwide constant and enum definitions

    'Below is the constants and structures used commonly throughout the code

    '************** Empty value string is used when fields are left blank ***************
    Public Const EMPTY_VALUE As String = "None"
    ''' <summary>
    ''' NoSelect is "(None)" while EMPTY_VALUE is "None". The two strings differ, so a comparison
    ''' must use the constant that was stored.
    ''' </summary>
    Public Const NoSelect As String = "(None)"
    ''' <summary>
    ''' The text "NA", different from the "N/A" that GetParameterLocationText returns. It also
    ''' shares its name with ParamLocationEnum.NA, which is why that function qualifies the enum
    ''' member.
    ''' </summary>
    Public Const NA As String = "NA"
    ''' <summary>
    ''' Fixed texts for the "all" choices, compared as exact strings.
    ''' </summary>
    Public Const ALL_MATERIALS As String = "All Materials"
    Public Const ALL_SIZES As String = "All Sizes"
    Public Const ALL_TYPES As String = "All Types"
    '************** "(None)" used to indicate that the entity is unselected, required for DDs ***************
    Public Const MST_UNSPECIFIED As String = "(User Specified)"
    ''' <summary>
    ''' A single space, not an empty string.
    ''' </summary>
    Public Const BLANK As String = " "
    ''' <summary>
    ''' A Double starting at 0.
    ''' </summary>
    Public MinSettingForNormalization As Double
    ''' <summary>
    ''' The text shown for a mixture, including parentheses.
    ''' </summary>
    Public Const MixString As String = "(mixture)"

    ''' <summary>
    ''' Separator strings, Nothing until assigned.
    ''' </summary>
    Public DecimalSymbol As String
    Public ThousandSepSymbol As String

    ''' <summary>
    ''' Both Nothing until created.
    ''' </summary>
    Public AutoSaveObj As CAutoSave

    Public GSCManager As CgscManager

    ' KbaseLaunch is used only in determining whether the
    ' project is Kbase linked and launched from Kbase
    Public KbaseLaunch As Boolean
    ''' <summary>
    ''' Strings, Nothing until set.
    ''' </summary>
    Public KbaseProjectName As String
    Public KbaseScenarioName As String

    ''' <summary>
    ''' Four choices, 0 to 3.
    ''' </summary>
    Public Const GSW_TERMINATE As Integer = 0
    Public Const GSW_CONTINUE As Integer = 1
    Public Const GSW_RENAME As Integer = 2
    Public Const GSW_RESTORE_NAME As Integer = 3

    ''' <summary>
    ''' Three choices, 0 to 2.
    ''' </summary>
    Public Const NETINST_TERMINATE As Integer = 0
    Public Const NETINST_CONTINUE As Integer = 1
    Public Const NETINST_CLIENT_SETUP As Integer = 2

    ' Name Tag 
    Public Const SHOW_NONE As Integer = 0
    ''' <summary>
    ''' SHOW_BOTH is 3, equal to SHOW_NUMBER Or SHOW_NAME (1 Or 2). SHOW_PIPE_SIZE shares 4 with
    ''' SHOW_DATA, and SHOW_PIPE_SCHED shares 8 with SHOW_JCT_OUTLINE.
    ''' </summary>
    Public Const SHOW_NUMBER As Integer = 1
    Public Const SHOW_NAME As Integer = 2
    Public Const SHOW_BOTH As Integer = 3
    Public Const SHOW_DATA As Integer = 4
    Public Const SHOW_OBJ_ONLY As Integer = 5
    Public Const SHOW_JCT_OUTLINE As Integer = 8
    Public Const SHOW_JCT_FILLED As Integer = 9
    Public Const SHOW_PIPE_SIZE As Integer = 4
    Public Const SHOW_PIPE_SCHED As Integer = 8

    ''' <summary>
    ''' Four selection scopes, 0 to 3, as each trailing comment says.
    ''' </summary>
    Public Const ALL_OBJECTS As Integer = 0 'Select All pipes and jcts
    Public Const PIPES_ONLY As Integer = 1 'Select all pipes, not jct
    Public Const JCTS_ONLY As Integer = 2 'Select all jcts, not pipe
    Public Const ALL_OBJ_ENDS As Integer = 3 'Select pipes connecting to the selected jcts, but not jcts

    '************ Singleline Textboxes on the form ***************
    Public Const TY_Simple As Integer = 2 'Simple Grid or List only 1 textbox per line

    ''' <summary>
    ''' The LANG_ indices run from 0 (English) to 6 (Chinese), seven entries, so NUM_LANG equals the
    ''' highest index. For i = 0 To NUM_LANG visits all seven, while taking NUM_LANG as an item
    ''' count stops at Japanese.
    ''' </summary>
    Public Const NUM_LANG As Integer = 6 'Number of available languages
    ''' <summary>
    ''' These values match languageFileNames, including 99 for the user language.
    ''' </summary>
    Public Const LANG_ENGLISH As Integer = 0
    Public Const LANG_FRENCH As Integer = 1
    Public Const LANG_SPANISH As Integer = 2
    Public Const LANG_GERMAN As Integer = 3
    Public Const LANG_ITALIAN As Integer = 4
    Public Const LANG_JAPANESE As Integer = 5
    Public Const LANG_CHINESE As Integer = 6
    Public Const LANG_USER As Integer = 99

    '*********************** WINAPI functions ****************************
    Public Const SM_CYCAPTION As Integer = 4     ' Caption height
    ''' <summary>
    ''' These are the Windows GetSystemMetrics indices: caption height 4, border 5 and 6, menu
    ''' height 15, frame 32 and 33.
    ''' </summary>
    Public Const SM_CXBORDER As Integer = 5     ' Border width
    Public Const SM_CYBORDER As Integer = 6     ' Border height
    Public Const SM_CYMENU As Integer = 15    ' Menu bar height
    Public Const SM_CXFRAME As Integer = 32
    Public Const SM_CYFRAME As Integer = 33
    ''' <summary>
    ''' The Windows drive-type code for a fixed disk.
    ''' </summary>
    Public Const DRIVE_FIXED As Integer = 3
    ''' <summary>
    ''' The Windows raster operation that copies source pixels straight to the destination, written
    ''' in hex (13369376 decimal).
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020 ' copy source to dest returned by WING SDK

    'Added for context menu
    Public Const MF_BYPOSITION As Integer = &H400

    '************ Number of Input units, also the last input in enum list ***************
    Public Const NUM_UNITS As Integer = 40
    Public Const MAX_UNIT_ITEMS As Integer = 46

    '************ Input Units Enum ************************
    Public Const NO_UNITS As Integer = -1 '(Indicates undefined)
    ''' <summary>
    ''' Unit kinds run from 0 (LENGTH_UNITS) to 40 (KV_UNITS), 41 kinds in all, with NO_UNITS at -1
    ''' for none. NUM_UNITS is the last index, so For i = 0 To NUM_UNITS visits every kind.
    ''' </summary>
    Public Const LENGTH_UNITS As Integer = 0 '(In, Ft, ....)
    Public Const AREA_UNITS As Integer = 1 '(Sq In, Sq Ft, ...)
    Public Const VOLUME_UNITS As Integer = 2 '(Cu In, Cu Ft, ...)
    Public Const VELOCITY_UNITS As Integer = 3 '(Fps, Mph, Kph, ...)
    Public Const VOLFLOWRATE_UNITS As Integer = 4 '(Fps, Gpm, Lps, ...)
    Public Const MASSFLOWRATE_UNITS As Integer = 5 '(Lbm/sec, slugs/min, kg/hr, ...)
    Public Const PRESSURE_UNITS As Integer = 6 '(Psf, bars, Inch H2O,...)
    Public Const TEMPERATURE_UNITS As Integer = 7 '(Deg F, Deg K, ...)
    Public Const DENSITY_UNITS As Integer = 8 '(Lbm/Cf, slug/cf, kg/cu Meter,...)
    Public Const POWER_UNITS As Integer = 9 '(Hp, Mechanical, Nuclear ...)
    Public Const DIAMETER_UNITS As Integer = 10
    ''' <summary>
    ''' PRESSURE_UNITS (6), PRESSURE_DIFF_UNITS (11) and PRESSURE_ABS_UNITS (12) are separate kinds,
    ''' so a value stored as one is not looked up under another.
    ''' </summary>
    Public Const PRESSURE_DIFF_UNITS As Integer = 11 '(Psfd, bars, Inch H2O,...)
    Public Const PRESSURE_ABS_UNITS As Integer = 12 '(Psfa, bars, Inch H2O,...)
    Public Const PRESSURE_GRAD_UNITS As Integer = 13
    Public Const HEATFLUX_UNITS As Integer = 14
    Public Const CONDUCTIVITY_UNITS As Integer = 15
    Public Const SPECIFICHEAT_UNITS As Integer = 16
    Public Const CONVECTCOEFF_UNITS As Integer = 17
    Public Const RESISTANCE_UNITS As Integer = 18
    Public Const VISCOSITY_UNITS As Integer = 19
    Public Const MONETARY_UNITS As Integer = 20 '(Dollars, Pounds, Ruppies, ...)
    Public Const ENTHALPY_UNITS As Integer = 21 ' (Btu/lb, Kj/kg, ...)
    Public Const PERCENT_UNITS As Integer = 22 ' (Percent,...)
    Public Const THERM_RESISTANCE_UNITS As Integer = 23
    Public Const TIME_UNITS As Integer = 24   '(Sec, Min ....
    Public Const HEATRATE_UNITS As Integer = 25
    Public Const TEMPERATURE_DIFF_UNITS As Integer = 26
    Public Const WEIGHT_PER_LENGTH_UNITS As Integer = 27
    Public Const MASS_UNITS As Integer = 28
    Public Const ENERGY_UNITS As Integer = 29
    Public Const HEAD_GRADIENT_UNITS As Integer = 30
    Public Const CV_UNITS As Integer = 31
    Public Const INERTIA_UNITS As Integer = 32
    Public Const TORQUE_UNITS As Integer = 33
    Public Const SPECIFICVOLUME_UNITS As Integer = 34
    Public Const TIME_LONG_UNITS As Integer = 35 '(day, year ....
    Public Const FORCE_UNITS As Integer = 36
    Public Const ANGLE_UNITS As Integer = 37 'Degrees, radians
    Public Const SEC_UNITS As Integer = 38 '"seconds" for operations cost value.
    Public Const TIME_INVERSE_UNITS As Integer = 39
    ''' <summary>
    ''' The last unit index, equal to NUM_UNITS.
    ''' </summary>
    Public Const KV_UNITS As Integer = 40

    '****************** These strings MUST match those in the
    '                    Control Valve DB and are used as
    '                    comparison strings. ****************
    Public Const OldAllCostDBString As String = "All Cost Databases"
    ''' <summary>
    ''' Marker strings. "%DEL%" is five characters long, which is why conLenDeletedItemFlag is 5.
    ''' </summary>
    Public Const NewAllCostDBString As String = "%ALL%"
    Public Const DeletedItemFlag As String = "%DEL%"
    ''' <summary>
    ''' Equals Len("%DEL%"). For example, Left(s, conLenDeletedItemFlag) = DeletedItemFlag tests
    ''' whether s starts with the marker.
    ''' </summary>
    Public Const conLenDeletedItemFlag As Integer = 5

    '****************** Service Time for CV ****************
    Public Const conNoServiceTime As Integer = -9999

    ' Flags for MST materials/sizes
    Public Const MSTMaterialGeometryField As Integer = 1
    ''' <summary>
    ''' Field numbers 1 to 4, with the friction start flag set apart at 9.
    ''' </summary>
    Public Const MSTMaterialDataField As Integer = 2
    Public Const MSTSizeDataField As Integer = 3
    Public Const MSTTypeDataField As Integer = 4
    Public Const MSTFrictionStartFlagField As Integer = 9

    '******************** Common Colors *********************

    Public Const DARKGREY As Integer = &H808080
    Public Const LIGHTGREY As Integer = &HC0C0C0

    '************** GRID STUFF *****************************
    Public Const None As Integer = 0

    '******************Global constants ********************
    Public Const NO_SHIFT As Integer = 0

    ''' <summary>
    ''' Left 0, right 1, center 2.
    ''' </summary>
    Public Const GRID_ALIGNLEFT As Integer = 0
    Public Const GRID_ALIGNRIGHT As Integer = 1
    Public Const GRID_ALIGNCENTER As Integer = 2

    ''' <summary>
    ''' Off 0 and on 1.
    ''' </summary>
    Public Const G_OFF As Integer = 0
    Public Const G_ON As Integer = 1

    ''' <summary>
    ''' Colour indices 0 to 15, with G_AUTOBW at 16 beyond them.
    ''' </summary>
    Public Const G_BLACK As Integer = 0
    Public Const G_BLUE As Integer = 1
    Public Const G_GREEN As Integer = 2
    Public Const G_CYAN As Integer = 3
    Public Const G_RED As Integer = 4
    Public Const G_MAGENTA As Integer = 5
    Public Const G_BROWN As Integer = 6
    Public Const G_LIGHT_GRAY As Integer = 7
    Public Const G_DARK_GRAY As Integer = 8
    Public Const G_LIGHT_BLUE As Integer = 9
    Public Const G_LIGHT_GREEN As Integer = 10
    Public Const G_LIGHT_CYAN As Integer = 11
    Public Const G_LIGHT_RED As Integer = 12
    Public Const G_LIGHT_MAGENTA As Integer = 13
    Public Const G_YELLOW As Integer = 14
    Public Const G_WHITE As Integer = 15
    Public Const G_AUTOBW As Integer = 16

    ''' <summary>
    ''' The Windows GetDeviceCaps index for horizontal resolution.
    ''' </summary>
    Public Const HORZRES As Integer = 8

    ''' <summary>
    ''' The first private Windows message number, &amp;H400 (1024). It is the same number as
    ''' MF_BYPOSITION, with a different meaning.
    ''' </summary>
    Public Const WM_USER As Integer = &H400
    ''' <summary>
    ''' The Windows edit-control message that sets read-only, written in decimal (207, or &amp;HCF
    ''' in hex).
    ''' </summary>
    Public Const EM_SETREADONLY As Integer = 207

    '************ FLUID Types ***************
    Public Const DB_FLUID_UNSPECIFIED As Integer = 0 ' formally FLUID_TYPE_UNSPECIFIED
    ''' <summary>
    ''' Two fluid database constants share the value 1, so a stored 1 cannot tell them apart. The
    ''' values run 0 to 5 here, and the two Friend constants take 6 and 7.
    ''' </summary>
    Public Const DB_FLUID_FATHOM As Integer = 1
    Public Const DB_FLUID_ARROW As Integer = 1
    Public Const DB_FLUID_CHEMPAK As Integer = 2
    Public Const DB_FLUID_CHEMPAK_MIXTURE As Integer = 3
    Public Const DB_FLUID_STEAMCALC As Integer = 4
    Public Const DB_FLUID_BAYER_LIQUOR As Integer = 5
    ''' <summary>
    ''' Friend, so only this assembly sees these two codes.
    ''' </summary>
    Friend Const DB_FLUID_REFPROP As Integer = 6
    Friend Const DB_FLUID_REFPROP_MIXTURE As Integer = 7

    '********** Fluid Fraction Code ***************
    Public Const DB_FLUID_FRACTION_MASS As Integer = 1
    ''' <summary>
    ''' Mass fraction 1 and mole fraction 2.
    ''' </summary>
    Public Const DB_FLUID_FRACTION_MOLE As Integer = 2
    ' High and Low Accuracy Constants for Chempak Fluids
    Public Const DB_FLUID_HIGH_ACC As Integer = 1
    ''' <summary>
    ''' High accuracy 1 and low accuracy 2.
    ''' </summary>
    Public Const DB_FLUID_LOW_ACC As Integer = 2

    '******************Fluid or Tank indices **************
    Public Const FLUID_IND_TEMPERATURE As Integer = 0
    ''' <summary>
    ''' Index 0 is temperature, and 1 and 2 are the two solids concentration forms.
    ''' </summary>
    Public Const FLUID_IND_SOLIDS_CONC As Integer = 1
    Public Const FLUID_IND_SOLIDS_CONC_BINGHAM As Integer = 2

    ''' <summary>
    ''' A grey with equal bytes (224), 14737632 in decimal, so byte order does not change it.
    ''' </summary>
    Public Const vbLightGrey As Integer = &HE0E0E0

#Region "Graph Stuff"

    '********************** New Common Graph Variables ********************************
    Public GraphSetObj As CGraphSet

    'NEW Common multiple graph variables and Structure
    Public CurrentGraphSets As New List(Of CGraphSet)
    ''' <summary>
    ''' Created empty when the module initializes, along with the empty format string, so both are
    ''' never Nothing at first use.
    ''' </summary>
    Public CurrentGraphFormat As String = ""

#End Region

    '******************Global Graph values  ********************
    ' Graph rectangle part of CGraphSet class
    'Examples of the highlight Colored boxes (greenish areas)
    'Smaller text box with all the graph items "selected and checked" on the GraphDataForm.
    'Result area of the results tab with all the items "selected" but grey - not checked.
    'Results area of the graph frame area when lables are turned on for remaining graph items.
    Public GraphHighlightcolor As System.Drawing.Color = Drawing.Color.Green
    ''' <summary>
    ''' Shared colors set once at module initialization and changeable at run time.
    ''' </summary>
    Public GraphHighlightcolorEdit As System.Drawing.Color = Drawing.Color.LightGreen
    Public GraphHighlightcolorEditNew As System.Drawing.Color = Drawing.Color.Orange


    'The flash color is used before replotting a single or multiple graphs set the background fill to avoid the areas
    'that change when the graphs are replotted from flashing.
    Public FlashColor As System.Drawing.Color = Drawing.Color.AntiqueWhite
    Public Const FlashInterval As Double = 0.25 'Requires < 3/4 of a second for graphs to replot,
    '80% of exit Graph screens take less than 3/4 second, 20% take more.  If the replot takes over 3/4 of a second,
    'the background will begin to refill with the plot in the background.


    '************** Pipe Edit Grid Combobox variables and values 
    '************** Displayed in first column of Pipe Edit grid.

    '*********** These variables and values must agree with the combobox list values in 
    'the PIPE GRID code.
    Public gePipeInitialFlowComboText As String
    ''' <summary>
    ''' Each string is Nothing until assigned, and one exists for each pipe combo kind except the HT
    ''' resistance one.
    ''' </summary>
    Public gePipeShowOnWorkspaceComboText As String
    Public gePipeNotesComboText As String
    Public gePipeDesignLimitsComboText As String
    Public gePipeLossesComboText As String
    Public gePipeConstraintsComboText As String
    Public gePipeHTFluidInternalComboText As String
    Public gePipeHTPipeWallComboText As String
    Public gePipeHTExternalComboText As String
    Public gePipeHTInsulation1ComboText As String
    Public gePipeHTInsulation2ComboText As String
    Public gePipeHTInsulation3ComboText As String
    Public gePipeCostDBComboText As String

    '************** Output Pipe Data Grid columns in PIPE OUTPUT Grid
    Public Const gePipeSectionLabelColumn As Integer = 0
    ''' <summary>
    ''' Column indices 0 to 4, the same numbers as the junction output grid's columns below.
    ''' </summary>
    Public Const gePipeCheckBoxColumn As Integer = 1
    Public Const gePipeComboBoxColumn As Integer = 2
    Public Const gePipeDataLabelColumn As Integer = 3
    Public Const gePipeDataColumn As Integer = 4

    '************** Junction Edit Grid Combobox variables and values
    '************** Displayed in first column of the Jct Edit Grid.
    '************* These variables and values must agree with the combobox list values in 
    'the JCT GRID code.
    Public geJctShowOnWorkspaceComboText As String
    ''' <summary>
    ''' One string per nonzero geEditJctGridComboBoxesEnum kind, all Nothing until assigned.
    ''' </summary>
    Public geJctNotesComboText As String
    Public geJctDesignLimitsComboText As String
    Public geJctConstraintsComboText As String
    Public geJctInitialPressureComboText As String
    Public geJctInitialTemperatureComboText As String
    Public geJctCostDBComboText As String
    Public geJctEnergyCostDBComboText As String

    '************** Output Jct Data Grid columns in JCT OUTPUT Grid
    Public Const geJctSectionLabelColumn As Integer = 0
    ''' <summary>
    ''' The same 0 to 4 column layout as the pipe grid.
    ''' </summary>
    Public Const geJctCheckBoxColumn As Integer = 1
    Public Const geJctComboBoxColumn As Integer = 2
    Public Const geJctDataLabelColumn As Integer = 3
    Public Const geJctDataColumn As Integer = 4

    '************* OUtput Section Constants ****************
    Public Const NUM_PIPE_TRANS_OUT As Integer = 39
    ''' <summary>
    ''' Both equal the Last member of their enum: 52 for transJctOutEnum and 16 for
    ''' ForceSumOutputEnum.
    ''' </summary>
    Public Const NUM_JCT_TRANS_GRAPH As Integer = 52
    Public Const NUM_FORCE_SUM_OUT As Integer = 16
    'Force Summary output frame and list strings
    Public Const ForceDifferenceString As String = "Difference"
    ''' <summary>
    ''' These five strings follow the order of ForceNodeTypeEnum, 0 to 4.
    ''' </summary>
    Public Const ForcePointString As String = "Point"
    Public Const ForceDifferenceMultPipeString As String = "Difference (3+ Pipes)"
    Public Const ForceDifferenceExitString As String = "Difference Exit"
    Public Const ForceDifferenceExitMultPipeString As String = "Difference Exit (3+ Pipes)"

    '=========================================================================================================
    ' Batch Manager form variables to be used by other forms.
    '=========================================================================================================
    Public BatchFiles() As String
    ''' <summary>
    ''' The count of names in use in BatchFiles, which stays Nothing until ReDim.
    ''' </summary>
    Public NumberOfBatchFiles As Integer
    Public BatchFileError As Boolean
    ''' <summary>
    ''' Starts at SelectedScenarios (0).
    ''' </summary>
    Public BatchRunTypeSelected As BatchRunTypeEnum

    '=========================================================================================================
    ' Variables for Automated Pressure Sizing Valve Data
    '=========================================================================================================
    Public NumAutoVaryValves As Integer
    ''' <summary>
    ''' Declared with upper bound 6, so each holds seven entries, indexes 0 to 6. The other arrays
    ''' with bound 6 below share that size, so one index is valid in all of them, and
    ''' NumAutoVaryValves is the count.
    ''' </summary>
    Public AutoVaryValveJctTag(6) As Integer
    ''' <summary>
    ''' Holds AutoVaryPhaseEnum values as plain Integers.
    ''' </summary>
    Public AutoVaryValvePhase(6) As Integer
    Public AutoVaryValveFullOpenCv As Single
    Public AutoVaryValveOpeningTime_ms As Single
    Public AutoVaryValveClosingTime_ms As Single
    Public AutoVaryValveDutyCycle_pct As Single
    Public AutoVaryValveSearchMinTime_ms As Single
    Public AutoVaryValveSearchMaxTime_ms As Single
    Public AutoVaryValveSearchIncrTime_ms As Single

    ''' <summary>
    ''' Steady values stored beside unit strings. The fields whose names carry a unit suffix hold
    ''' the number in that unit.
    ''' </summary>
    Public AutoVaryValveSteadyVolFlow As Single
    Public AutoVaryValveSteadyVolFlowUnits As String
    Public AutoVaryValveSteadyMassFlow_lbm_p_sec As Single
    Public AutoVaryValveCdA As Single
    Public AutoVaryValveCdAUnits As String
    Public AutoVaryValveCdA_ft2 As Single
    Public AutoVaryValvePerformanceStartTime_sec As Single

    ''' <summary>
    ''' Switches, False until set.
    ''' </summary>
    Public AutoVaryIncludeMomemtum As Boolean
    Public AutoVaryIncludeFriction As Boolean
    Public AutoVaryCavitationOccurs As Boolean

    ''' <summary>
    ''' False until a run sets it.
    ''' </summary>
    Public AutoVaryComplete As Boolean
    ''' <summary>
    ''' Seven slots, 0 to 6, Nothing until filled.
    ''' </summary>
    Public AutoVaryValveBackupTransientData(6) As CRawDataSet

    'Variables required to resume batch run.
    Public AutoVaryValveJctIndex(6) As Integer
    ''' <summary>
    ''' Seven CJctCommon slots, 0 to 6, each Nothing until filled, kept with the index array above
    ''' for resuming a batch run.
    ''' </summary>
    Public AutoVaryValveBackup(6) As CJctCommon
    Public AutoVaryCurrentCycleTime_ms As Single

    ''' <summary>
    ''' Seven slots each for file numbers and full paths, 0 to 6.
    ''' </summary>
    Public AutoVaryFileNum(6) As Integer
    Public AutoVaryFileNameFullPath(6) As String

    ''' <summary>
    ''' False until set.
    ''' </summary>
    Public AutoVaryBatchError As Boolean

    ''' <summary>
    ''' Suppression switches, False until set.
    ''' </summary>
    Public SuppressToolbarResizeCode As Boolean
    Public SuppressMenuAndToolbarChanges As Boolean

    ''' <summary>
    ''' Both image lists are created empty at module initialization. The two Set...Images routines
    ''' fill them.
    ''' </summary>
    Public TabIcons As New ImageList()
    Public MaterialIcons As New ImageList()

    ''' <summary>
    ''' Fills TabIcons with twelve images in the order of tabIconsEnum, so tabIconsFittings (0) is
    ''' the fitting icon and tabIconsVariableSpeed (11) is the last.
    ''' </summary>
    Public Sub SetTabIconImages()
        ' Adds only while the list is empty, so repeated calls do not append a second set and
        ' shift the indices.
        If TabIcons.Images.Count = 0 Then
            TabIcons.Images.Add(My.Resources.TabIcon_Fitting)
            TabIcons.Images.Add(My.Resources.TabIcon_Transient)
            TabIcons.Images.Add(My.Resources.TabIcon_Heat)
            TabIcons.Images.Add(My.Resources.DesignAlertBlack_16)
            TabIcons.Images.Add(My.Resources.TabIcon_Optional)
            TabIcons.Images.Add(My.Resources.TabIcon_Cost)
            TabIcons.Images.Add(My.Resources.TabIcon_CostConstraints)
            TabIcons.Images.Add(My.Resources.TabIcon_Notes)
            TabIcons.Images.Add(My.Resources.TabIcon_Optimize)
            TabIcons.Images.Add(My.Resources.TabIcon_OptimizeConstraints)
            TabIcons.Images.Add(My.Resources.TabIcon_Constraints)
            TabIcons.Images.Add(My.Resources.TabIcon_VariableSpeed)
        End If
    End Sub

    ''' <summary>
    ''' Fills MaterialIcons with ten images in the order of materialimageEnum. The resource names
    ''' say External and Local where the enum says Network and User.
    ''' </summary>
    Public Sub SetMaterialIconImages()
        ' Runs only on an empty list, so each image keeps index 0 to 9 no matter how often this is
        ' called.
        If MaterialIcons.Images.Count = 0 Then
            MaterialIcons.Images.Add(My.Resources.MTL_MasterMaterial)
            MaterialIcons.Images.Add(My.Resources.MTL_AFTMaterial)
            MaterialIcons.Images.Add(My.Resources.MTL_ExternalMaterial)
            MaterialIcons.Images.Add(My.Resources.MTL_LocalMaterial)
            MaterialIcons.Images.Add(My.Resources.MTL_AFTSize)
            MaterialIcons.Images.Add(My.Resources.MTL_ExternalSize)
            MaterialIcons.Images.Add(My.Resources.MTL_LocalSize)
            MaterialIcons.Images.Add(My.Resources.MTL_AFTType)
            MaterialIcons.Images.Add(My.Resources.MTL_ExternalType)
            MaterialIcons.Images.Add(My.Resources.MTL_LocalType)
        End If
    End Sub

    ''' <summary>
    ''' Maps a ParamLocationEnum value to display text: NA gives "N/A", Inlet "Inlet", Outlet
    ''' "Outlet", Overall "Overall".
    ''' </summary>
    Public Function GetParameterLocationText(ByVal LocationIndex As ParamLocationEnum) As String
        Dim TextToReturn As String

        ' No Case Else, so a value outside the four members leaves TextToReturn unset and the
        ' function returns Nothing rather than an empty string.
        Select Case LocationIndex
            ' Written as GlobalMod.ParamLocationEnum.NA because the module also has a String
            ' constant NA; the qualified name picks the enum member at -1.
            Case GlobalMod.ParamLocationEnum.NA
                TextToReturn = "N/A"
            Case GlobalMod.ParamLocationEnum.Inlet
                TextToReturn = "Inlet"
            Case GlobalMod.ParamLocationEnum.Outlet
                TextToReturn = "Outlet"
            Case GlobalMod.ParamLocationEnum.Overall
                TextToReturn = "Overall"
        End Select

        ' Returns Nothing for any LocationIndex not listed, for example a value of 5 cast to the
        ' enum.
        Return TextToReturn
    End Function

    ''' <summary>
    ''' True only when the main window exists and its sizing mode is pipeline (2) or network (3).
    ''' With the mode at aps_ans_sizingmodeNone (1), for example, it returns False.
    ''' </summary>
    Public Function IsAutomatedSizingUsedAny() As Boolean
        ' With no main window there is no sizing mode to read, so it returns False before touching
        ' FORMMDI.
        If FORMMDI Is Nothing Then
            Return False
        End If

        ' Or evaluates both comparisons, and both read the same property on the FORMMDI instance
        ' confirmed above. A mode of aps_ans_sizingmodeNetwork (3) makes the second comparison
        ' True.
        If FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodePipeline Or _
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork Then
            Return True
        Else
            Return False
        End If
    End Function

End Module
