' Holds the program's shared global state (preference and settings records, scenario, tag, group
' and database managers, output and undo arrays) and the routines that reset defaults, build
' junctions from file data lines and walk the pipe network. Option Compare Text makes every string
' comparison written with = in this module ignore case, while String.Replace calls stay
' case-sensitive. Junction records read from a file go through CreateJctObject, which enlarges
' JctObj and the per-type junction arrays and raises NumberOfComponentTypes; AutoConnectAll then
' links pipes and junctions and AutoDefineAll checks that each is defined. The default loaders
' write straight into these globals, so LoadTransientControlDefaults needs ParameterData loaded
' first and CreateJctObject needs ScenarioMgr set up.
Option Compare Text

Partial Module COMPDATA
#Region "NEW GLOBAL DATA STRUCTURES"
    Public SystemData As SystemProperties
    Public SolutionData As SolutionInfo
    Public OutputData As OutputStyle
    Public ParameterData As ParameterSpecs
    Public WorkspacePref As WorkspaceInfo
    Public GeneralPref As GeneralPrefDef
    ''' <summary>
    ''' MDPref is the only record in this group created with New at its declaration, so it exists as
    ''' soon as the module is first used; the others hold their type's default until something fills
    ''' them.
    ''' </summary>
    Public MDPref As New ModelDataPref
    Public SectioningData As SectioningProperties
    Public TransientControl As TransientControlStyle
    Public GuideSettings As GuideSettingsStruct
    Public PFAParameters As PFAParamsStruct
#End Region

    '***********************************************************
    '************* New Global Variables  ***********************
    '***********************************************************
    Public NumCustomJcts As Integer
    Public CustomJctObj() As CCustomJct             ' for expanded System Definitions
    Public NumCustomFluids As Integer
    Public CustomFluidObj() As CFluid             ' for expanded System Definitions
    Public NumCustomInsulations As Integer
    Public CustomInsulationObj() As CInsulation             ' for expanded System Definitions

    Public PipeMaterialList() As CPipeMaterial
    Public NumberOfPipeMaterials As Integer

    ''' <summary>
    ''' CreateJctObject copies ScenarioMgr.CurrentPathName into each junction it builds, so this
    ''' manager must exist before any junction is created.
    ''' </summary>
    Public ScenarioMgr As CScenarioManager
    Public PipeTagRegister As CTagRegister
    Public JctTagRegister As CTagRegister
    Public Bookmarks As CBookmark
    Public WkspGroups As CGroupManager
    Public GroupMasterRegistry As CGroupManager

    '******************************************************* 
    '*************     Output Specs                **********
    '*******************************************************
    Public NumberOfComponentTypes() As Integer  ' so we know how many program Jct types are being analyzed
    Public PipeOutputParams() As COutputParam
    Public JctOutputParams() As COutputParam
    Public PipeTransOutputParams() As COutputParam
    Public JctTransOutputParams() As COutputParam
    Public PumpSumOutputParams() As COutputParam
    Public HexSumOutputParams() As COutputParam
    Public HexTransSumOutputParams() As COutputParam
    Public ValveSumOutputParams() As COutputParam
    Public JctTransGraphOutputParams() As COutputParam
    Public PumpTransSumOutputParams() As COutputParam
    Public ValveTransSumOutputParams() As COutputParam
    Public TankSumOutputParams() As COutputParam
    Public TankTransSumOutputParams() As COutputParam
    Public PipeOptOutputParams() As COutputParam
    Public CostReportOutputParams() As COutputParam
    Public PipeHTOutputParams() As COutputParam
    Public SlurryOutputParams() As COutputParam
    Public SlurryTransOutputParams() As COutputParam
    Public ForceSumOutputParams() As COutputParam
    Public PipeInternalParams() As COutputParam

    '**********************************************************
    '****************     Input Specs   **********************
    '**********************************************************
    Public JctConnectNumberUndoArray() As Integer  '0 = simple, 1 = complex
    Public JctDefineUndoArray() As Integer          '0 = not defined, 1 = defined
    Public PipeDefineUndoArray() As Integer         '0 = not defined, 1 = defined
    Public JctDeltas() As JctDeltaType
    Public NumJctDeltas As Integer
    Public AddLossMgr As CAddLossMgr
    Public NumPipeLossProgramData As Integer
    Public AddLossDefs As AddLossType

    '***********************************************************
    '****************       Databases                **************
    '***********************************************************
    Public NumDatabases As Integer
    Public NumStaticDatabases As Integer
    Public DatabaseObj() As CDatabaseObject
    Public PipeCostDatabase As CCostManager
    Public JctCostDatabase As CCostManager
    Public AddLossCostDatabase As CCostManager
    Public EnergyCostDatabase As CCostManager
    Public CostScaleDatabase As CCostManager
    Public UniquePipeSet As CUniquePipeManager
    Public RawDataManager As CRawDataManager

    ''' <summary>
    ''' Upper bound 29 gives 30 entries; LoadToolboxPrefDefaults and LoadToolboxColors fill only
    ''' entries 1 to 29, so entry 0 keeps its default values.
    ''' </summary>
    Public ToolboxData(29) As ToolboxInfo
    Public AnnotationMgr As New CAnnotateMgr()
    Public DesignAlertMgr As New CDesignAlertManager()

#Region "FUNCTIONS"
    ''' <summary>
    ''' Keeps OtherAppJctType when IsJctTypeValidForApp accepts it and otherwise falls back to
    ''' BRANCH, so a type this program lacks still yields a usable junction. The result is declared
    ''' As Object, so the Integer comes back boxed and the caller converts it.
    ''' </summary>
    Public Function GetJctTypeFromOtherApp(ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, ByRef OtherAppJctType As Integer) _
                                                As Object
        'It is called both when reading in the file and when searching
        'for a Jct type when duplicating a Jct.  
        Dim OrigJctType As Integer
        OrigJctType = OtherAppJctType
        If IsJctTypeValidForApp(OtherAppJctType) Then
            GetJctTypeFromOtherApp = OtherAppJctType
        Else
            GetJctTypeFromOtherApp = JunctionTypeEnum.BRANCH
        End If
    End Function

    ''' <summary>
    ''' Resets whichever TransientControlStyle record is passed ByRef, the global TransientControl
    ''' or a local copy. Both time units come from ParameterData.PreferredUnits(24), so
    ''' ParameterData must be loaded before this runs, and TimeStepUnits copies TimeUnits so the
    ''' step and the time range start in the same unit. StopTime and TotalTimeSteps start at -1
    ''' while the seconds fields start at 0; the absolute tolerance units are fixed at "feet"
    ''' whatever the preferred units are.
    ''' </summary>
    Public Sub LoadTransientControlDefaults(ByRef LocalUDT As TransientControlStyle)
        LocalUDT.StartTime = 0
        LocalUDT.StopTime = -1.0!
        LocalUDT.TimeStep = 1.0!
        LocalUDT.TimeUnits = ParameterData.PreferredUnits(24)
        LocalUDT.TimeStepUnits = LocalUDT.TimeUnits
        LocalUDT.StartTimeSeconds = 0
        LocalUDT.StopTimeSeconds = 0
        LocalUDT.Frequency = 1
        LocalUDT.DifferenceMethod = 0
        LocalUDT.RelativeTolerance = 0.00001!
        LocalUDT.AbsoluteTolerance = 0.0001!
        LocalUDT.AbsoluteToleranceUnits = "feet"
        LocalUDT.MaxIterations = 10000
        LocalUDT.Relaxation = 1.0! ' No relaxation required at this time
        LocalUDT.TotalTimeSteps = -1
    End Sub

    Public Sub LoadPFAParameterDefaults(ByRef LocalUDT As PFAParamsStruct)
    End Sub

    ''' <summary>
    ''' Reads one comma field of the record with GetStringData and converts it with CInteger. With
    ''' EXE_Mode on, On Error Resume Next skips a failing step, and if the final assignment never
    ''' happens the function returns Integer's default of 0.
    ''' </summary>
    Public Function GetObjJctType(ByRef DataString As String) As Integer
        'This routine takes a string containing data on a particular object
        'and returns the Jct type
        'of the object.  Object can be a pipe or a Jct
        Dim CountParams As Integer, ErrFlag As Integer, Mode As Integer, JctTypeString As String
        If EXE_Mode Then On Error Resume Next

        Mode = 0
        CountParams = 1                 ' skip the first # - pipe #.  GetStringData increments

        ' Option Compare Text makes this prefix test ignore case. Example: "DELETED,..." and
        ' "Deleted,..." both start reading at field 9, while any other record starts at field 1.
        If Left(DataString, 7) = "DELETED" Then
            CountParams = 9         'Jct minimum
        Else
            CountParams = 1         ' Jct min
        End If

        GetStringData(DataString, CountParams, Mode, JctTypeString, ErrFlag, True)

        GetObjJctType = CInteger(JctTypeString, False)
    End Function

    ''' <summary>
    ''' Resets GeneralPref to built-in defaults. With FromStartup False it also calls
    ''' AutoSaveObj.StopAutoSave, which matches the AutoSave flag just cleared; with FromStartup
    ''' True that call is skipped.
    ''' </summary>
    Public Sub LoadGeneralPrefDefaults(Optional ByRef FromStartup As Boolean = False)

        GeneralPref.AutoSave = 0
        GeneralPref.AutoSaveMinutes = 10
        If FromStartup = False Then AutoSaveObj.StopAutoSave()

        GeneralPref.NumBackups = 3

        ' Each folder and location list is emptied by setting the array to Nothing with its count
        ' at 0, so any reader must test the count before indexing.
        GeneralPref.DefaultFolder = "None"
        GeneralPref.NumDefaultFolders = 0
        GeneralPref.DefaultFolders = Nothing

        ' These Integer flags use -1 for on and 0 for off, VB's numeric True and False. At
        ' ComplexityLevel 100 or above both start off; below it, for example at 50, both start on.
        If ComplexityLevel >= 100 Then
            GeneralPref.SaveLastScenario = 0
            GeneralPref.PromptWhenOpening = 0
        Else
            GeneralPref.SaveLastScenario = -1
            GeneralPref.PromptWhenOpening = -1
        End If
        GeneralPref.NumDatabaseLocations = 0
        GeneralPref.DatabaseLocations = Nothing
        GeneralPref.NumBackupLocations = 0
        GeneralPref.BackupLocations = Nothing

        GeneralPref.ShowTipAtStartup = -1
        GeneralPref.NextTip = 1
        GeneralPref.NumTips = 0
        GeneralPref.ShowStartUpWindow = True

        GeneralPref.MaxDataPointsInTables = 100
        GeneralPref.ConfirmClearOutput = -1

        GeneralPref.HighlightRequired = True
        GeneralPref.ExtrapolateData = 0

        GeneralPref.NumFlashes = 20
        GeneralPref.ShowActivateModulesStartup = True
        GeneralPref.ShowOrthoTips = True
        GeneralPref.ShowForceSetSummaryMessage = True
        GeneralPref.GraphAnimationFilePreference = "MP4"
        GeneralPref.NFPAAccessMode = NFPAmodeEnum.NFPAmodeUnavailable
        GeneralPref.NFPAHWValue = 120
        GeneralPref.NFPAAmbientPressure = 1.0
        GeneralPref.NFPAAmbientPressureUnits = "atm"
    End Sub

    ''' <summary>
    ''' Turns the graph guide on and lets SetGuideColorDefaults fill the colors of the same
    ''' GuideSettings record.
    ''' </summary>
    Public Sub LoadGuideSettingsDefaults(Optional ByRef FromStartup As Boolean = False)
        GuideSettings.AutoShowGraphGuide = True

        SetGuideColorDefaults(GuideSettings)
    End Sub

    ''' <summary>
    ''' Resets toolbox entries 1 to 29 to their factory layout. Each junction type gets a fixed
    ''' position and icon, and its color is defaultcolor unless that is Color.Empty, in which case
    ''' it gets the type's own color. The user fields are then copied from the factory fields, which
    ''' discards any user changes. Example with Color.Empty: the PUMP entry gets position 19, icon
    ''' 14 and yellow; with Color.Red passed, the same entry is red.
    ''' </summary>
    Public Sub LoadToolboxPrefDefaults(ByVal defaultcolor As Color)
        Dim i As Integer
        Dim localColor As Color

        localColor = defaultcolor

        ' i is matched against JunctionTypeEnum values, so toolbox entry i always describes
        ' junction type i.
        For i = 1 To 29
            ' Icon 1 is only a starting value: each case below replaces it, and an index with no
            ' case keeps it.
            ToolboxData(i).AFTDefaultIcon = 1
            Select Case i
                Case JunctionTypeEnum.AREA_CHANGE
                    ToolboxData(i).AFTPosition = 5
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.BRANCH
                    ToolboxData(i).AFTPosition = 1
                    ToolboxData(i).AFTDefaultIcon = 8
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.CHECK_VALVE
                    ToolboxData(i).AFTPosition = 10
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.CONTROL_VALVE
                    ToolboxData(i).AFTPosition = 9
                    ToolboxData(i).AFTDefaultIcon = 6
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Lime
                    End If

                Case JunctionTypeEnum.DEAD_END
                    ToolboxData(i).AFTPosition = 13
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.ELBOW
                    ToolboxData(i).AFTPosition = 6
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.FLOW_KNOWN
                    ToolboxData(i).AFTPosition = 3
                    ToolboxData(i).AFTDefaultIcon = 24
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.NavajoWhite
                    End If

                Case JunctionTypeEnum.GENCOMP
                    ToolboxData(i).AFTPosition = 23
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.HEAT_EXCH
                    ToolboxData(i).AFTPosition = 17
                    ToolboxData(i).AFTDefaultIcon = 4
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Red
                    End If

                Case JunctionTypeEnum.JET_PUMP
                    ToolboxData(i).AFTPosition = 20
                    ToolboxData(i).AFTDefaultIcon = 2
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.ORIFICE
                    ToolboxData(i).AFTPosition = 14
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.PRESSURE_KNOWN
                    ToolboxData(i).AFTPosition = 4
                    ToolboxData(i).AFTDefaultIcon = 13
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.DarkBlue
                    End If

                Case JunctionTypeEnum.PUMP
                    ToolboxData(i).AFTPosition = 19
                    ToolboxData(i).AFTDefaultIcon = 14
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Yellow
                    End If

                Case JunctionTypeEnum.RELIEF_VALVE
                    ToolboxData(i).AFTPosition = 11
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.TANK
                    ToolboxData(i).AFTPosition = 2
                    ToolboxData(i).AFTDefaultIcon = 51
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Cyan
                    End If

                Case JunctionTypeEnum.SCREEN_LOSS
                    ToolboxData(i).AFTPosition = 16
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.SPRAY
                    ToolboxData(i).AFTPosition = 18
                    ToolboxData(i).AFTDefaultIcon = 5
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.TEE_AND_WYE
                    ToolboxData(i).AFTPosition = 7
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.THREE_WAY_VALVE
                    ToolboxData(i).AFTPosition = 12
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.VALVE
                    ToolboxData(i).AFTPosition = 8
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.VENTURI
                    ToolboxData(i).AFTPosition = 15
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.SEPARATOR_JCT
                    ToolboxData(i).AFTPosition = 22
                    ToolboxData(i).AFTDefaultIcon = 3
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                Case JunctionTypeEnum.VOLUME_BALANCE
                    ToolboxData(i).AFTPosition = 21
                    ToolboxData(i).AFTDefaultIcon = 2
                    If Not localColor.IsEmpty Then
                        ToolboxData(i).AFTDefaultColor = localColor
                    Else
                        ToolboxData(i).AFTDefaultColor = Color.Gainsboro
                    End If

                ' An index that matches no junction type gets position 0 and keeps whatever
                ' AFTDefaultColor it already held, and the copy below carries that value into
                ' UserDefaultColor.
                Case Else
                    ToolboxData(i).AFTPosition = 0
            End Select
            ToolboxData(i).AFTDefaultRotation = 0

            ' Mirroring the factory values here means that right after this call Position equals
            ' AFTPosition, and each other user field equals its factory field.
            ToolboxData(i).Position = ToolboxData(i).AFTPosition
            ToolboxData(i).UserDefaultIcon = ToolboxData(i).AFTDefaultIcon
            ToolboxData(i).UserDefaultRotation = ToolboxData(i).AFTDefaultRotation
            ToolboxData(i).UserDefaultColor = ToolboxData(i).AFTDefaultColor
        Next i

        ' Only entry 1 has its shortcut button and label turned on; this routine leaves those
        ' flags of every other entry unchanged.
        ToolboxData(1).ShowShortcutButton = True
        ToolboxData(1).ShowShortcutLabel = True

    End Sub
    ''' <summary>
    ''' Sets only the user color of entries 1 to 29, leaving positions, icons and factory colors
    ''' alone. LoadToolboxPrefDefaults falls back to each type's own color, but here an empty color
    ''' becomes white for every entry; c is ByVal, so the caller's variable is not changed.
    ''' </summary>
    Public Sub LoadToolboxColors(ByVal c As Color)
        Dim i As Integer

        If c.IsEmpty Then
            c = Color.White
        End If

        For i = 1 To 29
            ToolboxData(i).UserDefaultColor = c
        Next i

    End Sub

    ''' <summary>
    ''' With an empty WholeLine the parse is skipped, so the JctTypeFromString the caller passed is
    ''' used as is and ErrFlag is left untouched. With OnlyJctType True no new CJctCommon is
    ''' created, so JctObj(JctIndex) must already hold an object; the call still reinitialises that
    ''' object's type.
    ''' </summary>
    Public Sub CreateJctObject(ByRef WholeLine As String, ByRef JctIndex As Integer, ByRef JctTypeFromString As Integer, _
                           ByRef OnlyJctType As Boolean, ByRef ErrFlag As Integer)
        'This routine gets the Jct type from the data string passed to it.  It then
        'creates a new array of that Jct type and adds the Jct to the end of that
        'array.  Assumes Jct arrays have previously been created.
        Dim LocalArrayIndex As Integer
        Dim Param As Integer, Mode As Integer

        ' Parsing starts at field 1 with Mode 0, so the junction type must be the first field of
        ' the line.
        Param = 1
        Mode = 0
        If Len(WholeLine) > 0 Then
            GetIntegerData(WholeLine, Param, Mode, JctTypeFromString, ErrFlag)

            'Exit here in case it is just a blank line in the file
            If ErrFlag Then Exit Sub
        End If

        ' Resizes JctObj to exactly MaxJctIndex and keeps the existing entries, so MaxJctIndex
        ' must already cover JctIndex when this runs.
        ReDim Preserve JctObj(MaxJctIndex)
        If OnlyJctType = False Then JctObj(JctIndex) = New CJctCommon

        JctObj(JctIndex).InitializeJctType(JctTypeFromString)

        ' Junction 0 is never counted or filed in a per-type array, and LocalArrayIndex stays 0,
        ' so its JctTypeIndex is set to 0.
        If JctIndex > 0 Then
            ' Example: with two pumps already filed, a third pump raises
            ' NumberOfComponentTypes(PUMP) to 3, JctPump grows to upper bound 3, JctPump(3) takes
            ' the junction, and its JctTypeIndex becomes 3. Each call with JctIndex above 0 adds
            ' an entry, whatever OnlyJctType is.
            NumberOfComponentTypes(JctTypeFromString) = NumberOfComponentTypes(JctTypeFromString) + 1
            LocalArrayIndex = NumberOfComponentTypes(JctTypeFromString)
            ' Types with no case here still raise their count and get a JctTypeIndex, but are
            ' stored in no per-type array. Examples are JET_PUMP, SEPARATOR_JCT and VOLUME_BALANCE.
            Select Case JctTypeFromString
                Case JunctionTypeEnum.AREA_CHANGE
                    ReDim Preserve JctAreaChange(LocalArrayIndex)
                    JctAreaChange(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.BRANCH
                    ReDim Preserve JctBranch(LocalArrayIndex)
                    JctBranch(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.CHECK_VALVE
                    ReDim Preserve JctCheckValve(LocalArrayIndex)
                    JctCheckValve(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.CONTROL_VALVE
                    ReDim Preserve JctControlValve(LocalArrayIndex)
                    JctControlValve(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.DEAD_END
                    ReDim Preserve JctDeadEnd(LocalArrayIndex)
                    JctDeadEnd(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.ELBOW
                    ReDim Preserve JctElbow(LocalArrayIndex)
                    JctElbow(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.FLOW_KNOWN
                    ReDim Preserve JctFlowKnown(LocalArrayIndex)
                    JctFlowKnown(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.GENCOMP
                    ReDim Preserve JctGenComp(LocalArrayIndex)
                    JctGenComp(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.HEAT_EXCH
                    ReDim Preserve JctHeatExch(LocalArrayIndex)
                    JctHeatExch(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.ORIFICE
                    ReDim Preserve JctOrifice(LocalArrayIndex)
                    JctOrifice(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.PRESSURE_KNOWN
                    ReDim Preserve JctPressureKnown(LocalArrayIndex)
                    JctPressureKnown(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.PUMP
                    ReDim Preserve JctPump(LocalArrayIndex)
                    JctPump(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.RELIEF_VALVE
                    ReDim Preserve JctReliefValve(LocalArrayIndex)
                    JctReliefValve(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.TANK
                    ReDim Preserve JctTank(LocalArrayIndex)
                    JctTank(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.SCREEN_LOSS
                    ReDim Preserve JctScreen(LocalArrayIndex)
                    JctScreen(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.SPRAY
                    ReDim Preserve JctSpray(LocalArrayIndex)
                    JctSpray(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.TEE_AND_WYE
                    ReDim Preserve JctTeeWye(LocalArrayIndex)
                    JctTeeWye(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.THREE_WAY_VALVE
                    ReDim Preserve JctThreeWayValve(LocalArrayIndex)
                    JctThreeWayValve(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.VALVE
                    ReDim Preserve JctValve(LocalArrayIndex)
                    JctValve(LocalArrayIndex) = JctObj(JctIndex)

                Case JunctionTypeEnum.VENTURI
                    ReDim Preserve JctVenturi(LocalArrayIndex)
                    JctVenturi(LocalArrayIndex) = JctObj(JctIndex)
            End Select
        End If

        ' These two indexes tie the object back to JctObj(JctIndex) and, for a filed type, to its
        ' slot in the per-type array.
        JctObj(JctIndex).JctIndex = JctIndex
        JctObj(JctIndex).JctTypeIndex = LocalArrayIndex

        With JctObj(JctIndex)
            .IconIndex = -1
            .IconRotation = -1
        End With

        JctObj(JctIndex).ScenarioName = ScenarioMgr.CurrentPathName

    End Sub

    ''' <summary>
    ''' Turns the words True and False anywhere in a pipe data line into -1 and 0. String.Replace
    ''' matches case exactly and is not affected by Option Compare Text. Example: "5,True,False,2"
    ''' becomes "5,-1,0,2".
    ''' </summary>
    Public Function ConvertA2PipeDataLine(ByVal OrigDataLine As String) As String
        Dim NewDataLine As String
        NewDataLine = OrigDataLine
        NewDataLine = NewDataLine.Replace("True", "-1")
        NewDataLine = NewDataLine.Replace("False", "0")

        'All other fields changed from A2 to A4
        ConvertA2PipeDataLine = NewDataLine
    End Function


    ''' <summary>
    ''' Rewrites a junction data line: True and False become -1 and 0, ConvertA2JctType remaps the
    ''' leading type, the node count is kept, and the fields 6 and 0 are inserted after it, ahead of
    ''' the rest of the old record. It also passes the new type to
    ''' AllJctTypeObj.SetInteralToJctType.
    ''' </summary>
    Public Function ConvertA2JctDataLine(ByVal OrigDataLine As String) As String
        'Only fields changed in A1->A2 were on/off and Jct type
        Dim nDummy As Integer, pos As Integer

        Dim LocalDataRecord As String

        LocalDataRecord = OrigDataLine
        pos = 1

        LocalDataRecord = LocalDataRecord.Replace("True", "-1")
        LocalDataRecord = LocalDataRecord.Replace("False", "0")

        'First Jct variable: Jct Type.  
        Dim oldJctType As Integer, NewJctType As Integer

        ' The second GetIntegerData call reads the node count because this call has already moved
        ' pos past the type field.
        GetIntegerData(LocalDataRecord, pos, sepTypeEnum.SepTypeComma, oldJctType, nDummy)
        NewJctType = ConvertA2JctType(oldJctType)


        'Get number of nodes  - this value not changed between A1 and A2
        Dim nnodes As Integer
        GetIntegerData(LocalDataRecord, pos, sepTypeEnum.SepTypeComma, nnodes, nDummy)

        ' The new record is built from the new type, the node count, the fields 6 and 0, and then
        ' the text that RightX returns from the old record at pos - 2.
        LocalDataRecord = ToSTR(NewJctType) & "," & ToSTR(nnodes) & ",6,0" & RightX(LocalDataRecord, pos - 2)

        nDummy = AllJctTypeObj.SetInteralToJctType(NewJctType, True)

        'Replaced "Steam (simplified)" with "Steam" for A5.0
        If InStr(LocalDataRecord, "Steam (Simplified)", vbTextCompare) > 0 Then
            LocalDataRecord = ReplaceStringWithString(LocalDataRecord, " (Simplified)", "", False)
        End If

        ConvertA2JctDataLine = LocalDataRecord
    End Function

    ''' <summary>
    ''' Only the old values 1, 2, 3, 16 and 17 change, to TANK, FLOW_KNOWN, BRANCH, PUMP and
    ''' GENCOMP. Values 4 to 15 and every value outside the listed cases pass through unchanged.
    ''' Example: an old 2 comes back as FLOW_KNOWN.
    ''' </summary>
    Private Function ConvertA2JctType(ByRef OrigJctType As Integer) As Integer
        'Rotates 1->2->3->1, changes 16->17, and 17->20
        Select Case OrigJctType
            Case 1 : ConvertA2JctType = JunctionTypeEnum.TANK

            Case 2 : ConvertA2JctType = JunctionTypeEnum.FLOW_KNOWN

            Case 3 : ConvertA2JctType = JunctionTypeEnum.BRANCH

            Case 4 To 15 : ConvertA2JctType = OrigJctType

            Case 16 : ConvertA2JctType = JunctionTypeEnum.PUMP

            Case 17 : ConvertA2JctType = JunctionTypeEnum.GENCOMP

            Case Else : ConvertA2JctType = OrigJctType
        End Select

    End Function

    ''' <summary>
    ''' Relinks the whole model in a fixed order. Every junction from 1 to MaxJctIndex resets its
    ''' connected pipes, then every pipe from 1 to MaxPipeIndex resets its connected junctions, and
    ''' only after both passes does AutoDefineAll run, so its checks see the new links.
    ''' SetModelDefinedStatus(False, True) runs last, and FastCheck goes unchanged to both
    ''' connection calls.
    ''' </summary>
    Public Sub AutoConnectAll(ByRef FastCheck As Boolean)
        Dim i As Integer, JctIndex As Integer, PIpeIndex As Integer
        Dim nDummy As Integer

        For JctIndex = 1 To MaxJctIndex
            nDummy = JctObj(JctIndex).SetConnectedPipes(FastCheck)
        Next JctIndex

        For PIpeIndex = 1 To MaxPipeIndex
            nDummy = PipeObj(PIpeIndex).SetConnectedJcts(FastCheck)
        Next PIpeIndex

        i = AutoDefineAll()

        SetModelDefinedStatus(False, True)

    End Sub

    ''' <summary>
    ''' BadFlag is True when the object is defined, so a single False makes the result False. There
    ''' is no early exit, so every pipe's and junction's check runs even after one has failed. An
    ''' empty model, with both maximum indexes at 0, returns True.
    ''' </summary>
    Public Function AutoDefineAll() As Boolean
        Dim PipeIndex As Integer, JctIndex As Integer, BadFlag As Boolean, AllDefined As Boolean

        AllDefined = True

        For PipeIndex = 1 To MaxPipeIndex
            BadFlag = PipeObj(PipeIndex).IsPipeDefined(False)
            If Not BadFlag Then
                AllDefined = False
            End If
        Next

        For JctIndex = 1 To MaxJctIndex
            BadFlag = JctObj(JctIndex).IsJctDefined(False, False)
            If Not BadFlag Then
                AllDefined = False
            End If
        Next
        AutoDefineAll = AllDefined
    End Function

    ''' <summary>
    ''' Walks from AnchorPipe through junctions that have exactly two pipes and are not tanks, to
    ''' find the first pipe of that series run; pipe and junction numbers are tags and are turned
    ''' into indexes with PipeIndexFromTag and JctIndexFromTag. AnchorPipe 0 gives 0 and 0. No
    ''' upstream junction gives the anchor and 0. A pipe with no junction at its far end gives that
    ''' pipe and 0. A branching or tank junction gives the last pipe and that junction's index.
    ''' Coming back round to the anchor gives the anchor and its downstream junction label.
    ''' </summary>
    Public Sub FirstPipeInPath(ByRef AnchorPipe As Integer, ByRef FirstPipe As Integer, ByRef FirstJct As Integer)
        Dim NextPipe As Integer
        Dim CandidatePipe As Integer
        Dim PrevJct As Integer
        Dim LocalJctLabel As Integer

        NextPipe = AnchorPipe
        Select Case NextPipe

            Case 0
                FirstPipe = 0
                FirstJct = 0

            Case Else 'find predecessor to NextPipe
                PrevJct = PipeObj(NextPipe).UpstreamJctLabel
                LocalJctLabel = PrevJct
                Select Case PrevJct
                    Case 0 'no Jct before NextPipe
                        FirstPipe = NextPipe
                        FirstJct = 0
                    ' Example: P1, J1, P2, J2, P3 in series, with J1 and J2 each holding two pipes
                    ' and P3 as anchor. J2's other pipe is P2, P2's far end is J1, J1's other pipe
                    ' is P1, and P1 has nothing beyond it, so FirstPipe is P1 and FirstJct is 0.
                    Case Else 'search for chain beyond jct
                        PrevJct = JctIndexFromTag(PrevJct)
                        Do While JctObj(PrevJct).NumberOfPipes = 2 And JctObj(PrevJct).JctType <> JunctionTypeEnum.TANK
                            ' At a two-pipe junction the next pipe is whichever of its two pipes
                            ' is not the one just left. Math.Abs drops the sign stored with
                            ' PipeNumber before the tag lookup.
                            CandidatePipe = PipeIndexFromTag(Math.Abs(JctObj(PrevJct).PipeNumber(1)))
                            Select Case CandidatePipe
                                Case NextPipe
                                    NextPipe = PipeIndexFromTag(Math.Abs(JctObj(PrevJct).PipeNumber(2)))
                                Case Else
                                    NextPipe = CandidatePipe
                            End Select
                            Select Case NextPipe
                                ' Arriving back at the anchor means the run closes on itself, so
                                ' the anchor is taken as the first pipe, which keeps the loop from
                                ' running forever.
                                Case AnchorPipe
                                    FirstPipe = NextPipe
                                    FirstJct = PipeObj(NextPipe).DownstreamJctLabel
                                    Exit Sub
                                Case Else
                                    'not anchor: chase chain to next jct
                                    PrevJct = PipeObj(NextPipe).UpstreamJctLabel
                                    If PrevJct = LocalJctLabel Then
                                        PrevJct = PipeObj(NextPipe).DownstreamJctLabel
                                    End If
                                    LocalJctLabel = PrevJct
                            End Select

                            Select Case PrevJct
                                Case 0 'naked
                                    FirstPipe = NextPipe
                                    FirstJct = 0
                                    Exit Sub
                                Case Else
                                    PrevJct = JctIndexFromTag(PrevJct)
                            End Select
                        Loop
                        ' Reached when the junction that stopped the loop branches or is a tank;
                        ' here FirstJct holds that junction's array index, not its label.
                        FirstPipe = NextPipe
                        FirstJct = PrevJct
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Returns the first type from 1 to 29 whose JunctionTypeText equals the name, or 0 if none
    ''' does. Because of Option Compare Text, "TANK" and "tank" give the same result. With EXE_Mode
    ''' on, an error inside the loop is skipped and the search goes on.
    ''' </summary>
    Public Function GetJctTypeFromName(ByRef JctTypeName As String) As Integer
        Dim Jct As Integer
        If EXE_Mode Then On Error Resume Next

        For Jct = 1 To 29
            If JctTypeName = JunctionTypeText(Jct) Then
                GetJctTypeFromName = Jct
                Exit Function
            End If
        Next
        GetJctTypeFromName = 0
    End Function

#End Region

    ' Enums the program's output, design alert and data code names through COMPDATA. The output
    ' parameter indexes count from 1, in the order the design alert code lists them.
    Public Enum CalcLocEnum
        InPipe = 1
        OutPipe = 2
        TransInPipe = 3
    End Enum

    Public Enum ItemType
        All = 0
        Compressor = 1
        Valve = 2
        Orifice = 3
        PressureRegulator = 4
        GravityValve = 5
        EmergencyShutoffValve = 6
        Exchanger = 7
        Tank = 8
    End Enum

    ''' <summary>
    ''' Values come in min/max pairs from 1 to 20, odd for the minimum and even for the maximum.
    ''' </summary>
    Public Enum PumpSumOutputParams_Enum
        NPSHAMinIndex = 1
        NPSHAMaxIndex = 2
        DeltaPresMinindex = 3
        DeltaPresMaxindex = 4
        FlowRateMinindex = 5
        FlowRateMaxindex = 6
        MassFlowRateMinindex = 7
        MassFlowRateMaxindex = 8
        DynamicHeadAtDesignSpeedMinindex = 9
        DynamicHeadAtDesignSpeedMaxindex = 10
        AngularSpeedMinIndex = 11
        AngularSpeedMaxIndex = 12
        PowerConsumedMinIndex = 13
        PowerConsumedMaxIndex = 14
        RelativeEfficiencyMinIndex = 15
        RelativeEfficiencyMaxIndex = 16
        PresSuctionMinIndex = 17
        PresSuctionMaxIndex = 18
        PresDischargeMinIndex = 19
        PresDischargeMaxIndex = 20
    End Enum

    ''' <summary>
    ''' Values pair min and max except SpeedMaxPosIndex at 7, which has no minimum, so from
    ''' RelativeOpeningMinIndex on each minimum takes the even value and each maximum the odd one.
    ''' </summary>
    Public Enum ValveSumOutputParams_Enum
        DeltaPresMinindex = 1
        DeltaPresMaxindex = 2
        ZetaMinIndex = 3
        ZetaMaxIndex = 4
        PositionInstantMinIndex = 5
        PositionInstantMaxindex = 6
        SpeedMaxPosIndex = 7
        RelativeOpeningMinIndex = 8
        RelativeOpeningMaxindex = 9
        AreaMinIndex = 10
        Areamaxindex = 11
        FlowRateMinindex = 12
        FlowRateMaxindex = 13
        MassFlowRateMinindex = 14
        massflowratemaxindex = 15
        presupstreamminindex = 16
        PresUPStreamMaxIndex = 17
        PresDNstreamMinIndex = 18
        PresDNStreamMAxIndex = 19
    End Enum

    Public Enum OptimizeType
        optimizeNone = 0
        optimizeCostInReport = 1
        optimizeCostInSize = 2
        optimizeAdjustment = 3
    End Enum

    ''' <summary>
    ''' Pres2 lists its maximum (3) before its minimum (4), the reverse of the Pres1 pair.
    ''' </summary>
    Public Enum JctOutputParamsEnum
        Pres1MinIndex = 1
        Pres1MaxIndex = 2
        Pres2MaxIndex = 3
        Pres2MinIndex = 4
        DeltaPresMinIndex = 5
        DeltaPresMaxIndex = 6
        InflowHeightmindex = 7
        OutflowHeightmindex = 8
        NPSHMinIndex = 9
        PresAirMinIndex = 10
        PresAirMaxIndex = 11
        ' Junction output parameters the graph lists leave out: JctOutputParams holds none of
        ' them, so they take ID 0, which no parameter of the table has.
        JctControlValveEquivLength = 0
        JctGasFraction = 0
        JctVelocityHead = 0
    End Enum

    ''' <summary>
    ''' One index for each quantity from 1 to 6: a minimum for the first five and a maximum for
    ''' vapor volume.
    ''' </summary>
    Public Enum PipeXOutputParamsEnum
        FlowrateMinIndex = 1
        MassFlowMinIndex = 2
        VelocityMinIndex = 3
        PresInMinIndex = 4
        PresOutMinIndex = 5
        VaporVolMaxIndex = 6
    End Enum

    Public Enum ForceSumOutputParamsEnum
        FX_MinIndex = 1
        FX_MaxIndex = 2
        FY_MinIndex = 3
        FY_MaxIndex = 4
        FZ_MinIndex = 5
        FZ_MaxIndex = 6
    End Enum

    Public Enum PipeOutputParamsEnum
        NPSHAMinIndex = 1
        NPSHRMinIndex = 2
        ' Pipe output parameters the graph lists leave out: PipeOutputParams holds none of them,
        ' so they take ID 0, which no parameter of the table has.
        PipeJunctionVelocityHead = 0
        PipeJunctionVelocityHead2 = 0
        PipeWallStressSTG1 = 0
    End Enum

    Public Enum SaveCopyingEnum
        scOtherVariables = 0
    End Enum

    Public Enum PropertyDefinedEnum
        pdeUndefined = 0
        pdeDefined = 1
    End Enum

    Public Enum EquipType
        etypeBooster = 0
    End Enum

    Public Enum SlurryOutputParamsEnum
        SlurryPCTMinIndex = 1
    End Enum

    Public Enum DrainageObjectRuleTypeEnum
        None = 0
    End Enum

    Public Enum PumpConfigurationTypeEnum
        Off = 0
    End Enum

    ' What AddRawDataReference found for a raw data key: 0 (oldtype) when no data set has the key,
    ' so the object no longer has variable data.
    Public Enum RawDataChange
        oldtype = 0
    End Enum

    ' The special conditions Edit, Special Conditions (SetSelectedSpecial) turns on for the
    ' selected objects, in this program's codes (GlobalMod.SpecCondEnum): each kind of junction and
    ' a pipe takes its special condition, closed (a pump off, an assigned flow off), as the first
    ' choice of the junction windows sets it; None turns it off.
    Public Enum SpecCondEnum
        None = GlobalMod.SpecCondEnum.SPECIAL_NONE
        ''' <summary>
        ''' Every member except None has the value SPECIAL_CLOSED, so at run time these names are
        ''' one value: no comparison or Select Case can tell PumpOn from CheckClosed, and ToString
        ''' gives back only one of the names.
        ''' </summary>
        PumpOn = GlobalMod.SpecCondEnum.SPECIAL_CLOSED
        ValveOpen = GlobalMod.SpecCondEnum.SPECIAL_CLOSED
        FlowPosition = GlobalMod.SpecCondEnum.SPECIAL_CLOSED
        ScadaValveFlow = GlobalMod.SpecCondEnum.SPECIAL_CLOSED
        PressureSetting = GlobalMod.SpecCondEnum.SPECIAL_CLOSED
        CheckClosed = GlobalMod.SpecCondEnum.SPECIAL_CLOSED
    End Enum

    ' Curve fit types of the heat exchanger data: a polynomial or X-Y data.
    Public Enum CurveFitTypeEnum
        CRV_POLY = curvefittypeEnums.curvefittypePolynomial
        CRV_XY = curvefittypeEnums.curvefittypeXYInterpolation
    End Enum

    Public IsImportInProgress As Boolean = False 'Flag used during file import to determine whether the app is currently importing

End Module
