' Keeps a junction's list of connected pipes, collects its transient event messages, and sets its
' defaults when it is created. AddPipe maintains mvarPipeNumber and mvarPipeIndex as parallel
' one-based arrays, counted by mvarNumberOfPipes; the sign of each tag marks the pipe's direction
' at the junction. AddTransientMessage writes each message twice: once to this junction's arrays
' and once to global arrays shared by all junctions. Construction runs Class_Initialize_Renamed,
' which registers the "%ALL%" cost database through AddCostDB. RefDensityRatio scales a density
' against CurveRefDensitySolver, which construction sets to 62.375.
Partial Friend Class CJctCommon
    Private mGoJunction As New RENVEVIADiagramJunction

    '  the following have new index i (1 - 3), units use Jct[PreferredUnits][XX]
    '   then value subscripted by value of i (1 - 3)
    Public X1_Pressure(4) As Double '  Pressure value at i = 1
    Public X2_Pressure(4) As Double
    Public X3_Pressure(4) As Double
    Public X1_Flow(4) As Double '  Flow value at i = 1
    Public X2_Flow(4) As Double
    Public X3_Flow(4) As Double

    Private mvarRepeatTransient(1) As Integer
    Private mvarEventParameter(1) As Integer
    Private mvarEventOperator(1) As Integer
    Private mvarEventValueSolver(1) As Single
    Private mvarEventFirstLocation(1) As Integer
    Private mvarEventFirstObject(1) As Integer
    Private mvarEventSecondLocation(1) As Integer
    Private mvarEventSecondObject(1) As Integer
    Private mvarEventFirstObjectIndex(1) As Integer
    Private mvarEventSecondObjectIndex(1) As Integer

    Private mvarDataOrigin(101) As String
    Private mvarDataOriginDisplay(101) As String

    ''' <summary>
    ''' Return codes: 1 if the pipe is already connected or the junction is full, 2 if a two-pipe
    ''' junction would get two pipes of the same sign, otherwise the result of the pipe's
    ''' UpdateJctTag, or 0. With ForcePipeAdd, a PipeTag of 0 clears the list, and any other tag is
    ''' appended unchecked and unsorted; that path returns 0 because the result is never assigned.
    ''' </summary>
    Public Function AddPipe(ByRef PipeTag As Integer, ByRef UpdatePipeTags As Integer, Optional ByRef ForcePipeAdd As Boolean = False) As Integer
        ' In EXE_Mode, runtime errors are skipped and execution continues with the next statement.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim i, PipeIndex, TempNumber, InsertJ, JctErrorMessage As Integer
        Dim PipeAdded As Boolean


        JctErrorMessage = 0

        PipeAdded = False
        If ForcePipeAdd Then
            If PipeTag = 0 Then
                mvarNumberOfPipes = 0
                ReDim mvarPipeNumber(0)
            Else
                mvarNumberOfPipes = mvarNumberOfPipes + 1
                ReDim Preserve mvarPipeNumber(mvarNumberOfPipes)
                mvarPipeNumber(mvarNumberOfPipes) = PipeTag
            End If
            Exit Function
        End If
        Dim mvarNumberOfPipesToLoopThrough As Integer
        ' These types may leave a slot at 0 while later slots hold pipes, so the pipe count is not
        ' a safe bound for the duplicate search.
        If JctType = 7 Or JctType = 27 Then   ' control volume or pinched pipe (27) has it own logic for pipe location in pipe array
            mvarNumberOfPipesToLoopThrough = 3
        Else
            mvarNumberOfPipesToLoopThrough = mvarNumberOfPipes
        End If

        For i = 1 To mvarNumberOfPipesToLoopThrough
            ' Comparing absolute values means the same pipe counts as a duplicate whatever its
            ' sign, e.g. a new -12 matches a stored 12.
            If Math.Abs(mvarPipeNumber(CInt(i))) = Math.Abs(PipeTag) Then
                AddPipe = 1
                ' When the pipe is already connected, an update request re-syncs the pipe's
                ' junction tag and returns that result instead of 1.
                If UpdatePipeTags <> 0 Then
                    PipeIndex = PipeIndexFromTag(PipeTag)
                    If PipeIndex > 0 Then
                        TempNumber = PipeObj(PipeIndex).UpdateJctTag(Math.Sign(PipeTag), mvarNumber, JctIndex, False)
                        JctErrorMessage = TempNumber
                        AddPipe = JctErrorMessage
                    End If
                End If
                Exit Function
            End If
        Next i
        ' The list is not changed when it is already at capacity.
        If mvarNumberOfPipes = mvarMaxNumPipes Then
            AddPipe = 1
            Exit Function
        End If
        ' A two-pipe junction needs one pipe in and one pipe out. For example, a stored 5 and a
        ' new 8 have the same sign, so the call returns 2 and adds nothing.
        If mvarMaxNumPipes = 2 And mvarNumberOfPipes = 1 Then
            '  first test direction - pipe in and pipe out
            If Math.Sign(mvarPipeNumber(1)) = Math.Sign(PipeTag) Then
                AddPipe = 2
                Exit Function
            End If
        End If
        If JctType = 7 Or JctType = 27 Then ' control volumes or pinched pipe just find new location in internal array
            ' Fills the first empty (0) slot without sorting, so slot positions stay fixed for
            ' these types.
            For i = 1 To mvarMaxNumPipes
                If mvarPipeNumber(CInt(i)) = 0 Then
                    mvarPipeNumber(CInt(i)) = PipeTag
                    mvarPipeIndex(CInt(i)) = PipeIndexFromTag(PipeTag)
                    mvarNumberOfPipes = mvarNumberOfPipes + 1
                    PipeAdded = True
                    Exit For
                End If
            Next i
        Else
            ' Insertion sort by absolute tag. Scanning down, each larger entry moves up one slot
            ' until a smaller one is found. Example: stored 3, 9, 15 and new -10 moves 15 to slot
            ' 4, stops at 9 with InsertJ = 3, and gives 3, 9, -10, 15. This needs a slot at
            ' mvarNumberOfPipes + 1.
            InsertJ = 1 '  location to insert new pipe if greater than any other pipes in pipe array
            For i = mvarNumberOfPipes To 1 Step -1
                If Math.Abs(mvarPipeNumber(CInt(i))) > Math.Abs(PipeTag) Then  '  new lower value in array
                    mvarPipeNumber(i + 1) = mvarPipeNumber(CInt(i))
                    mvarPipeIndex(CInt(i + 1)) = mvarPipeIndex(i)
                    ' Per-pipe values held by the internal type are shifted with the tags so they
                    ' stay on the same pipe.
                    If mvarInternalType.JctHasPipeValues Then
                        mvarInternalType.ShiftPipeValues(i, i + 1)
                    End If
                ElseIf Math.Abs(mvarPipeNumber(CInt(i))) < Math.Abs(PipeTag) Then  '  new higher value in array
                    InsertJ = i + 1
                    Exit For
                End If  '  equals values not allowed and caught in add pipe error above
            Next i
            mvarPipeNumber(CInt(InsertJ)) = PipeTag
            mvarPipeIndex(CInt(InsertJ)) = PipeIndexFromTag(PipeTag)
            ' Called with 0 as the source for the newly inserted slot.
            If mvarInternalType.JctHasPipeValues Then
                mvarInternalType.ShiftPipeValues(0, InsertJ)
            End If
            mvarNumberOfPipes = mvarNumberOfPipes + 1
            ' Sorting can put the outgoing (negative) pipe first; the swap restores positive then
            ' negative. Example: existing 7 and new -4 sort to -4, 7 and are swapped to 7, -4.
            If mvarMaxNumPipes = 2 And mvarNumberOfPipes = 2 Then
                If mvarPipeNumber(1) < 0 And mvarPipeNumber(2) > 0 Then
                    Call SwapIntegers(mvarPipeNumber(1), mvarPipeNumber(2))
                    Call SwapIntegers(mvarPipeIndex(1), mvarPipeIndex(2))
                ElseIf Math.Sign(mvarPipeNumber(1)) = Math.Sign(mvarPipeNumber(2)) Then
                    ' Only logs here; the pipe stays added.
                    WriteLog()
                End If
            End If
            PipeAdded = True
        End If

        ' Any nonzero UpdatePipeTags passes, because True And an Integer, done bitwise, gives that
        ' Integer.
        If PipeAdded And UpdatePipeTags Then
            PipeIndex = PipeIndexFromTag(PipeTag)
            If PipeIndex > 0 Then
                TempNumber = PipeObj(PipeIndex).UpdateJctTag(Math.Sign(PipeTag), mvarNumber, JctIndex, False)
                JctErrorMessage = TempNumber
            End If
        End If
        ' Stays 0 unless the pipe's UpdateJctTag set it.
        AddPipe = JctErrorMessage
    End Function

    ''' <summary>
    ''' Appends at the next one-based index, growing the array by one each call, so index 0 is never
    ''' filled.
    ''' </summary>
    Public Function AddStringToErrorArray(ByRef NewErrorString) As String
        mvarNumErrorArray = mvarNumErrorArray + 1
        ReDim Preserve mvarErrorArray(mvarNumErrorArray)
        mvarErrorArray(mvarNumErrorArray) = NewErrorString
    End Function

    ''' <summary>
    ''' Empty messages are ignored. A MaxMesagesPerJct of -1 means no limit. Each stored message
    ''' also goes into the global arrays, tagged with this junction's Number and the time.
    ''' </summary>
    Public Sub AddTransientMessage(ByRef NewMessage As String, ByRef CurrentTime As Single)
        If Len(NewMessage) = 0 Then Exit Sub
        ' Example with a maximum of 50: calls 1 to 50 store their messages. Call 51 stores the
        ' localized warning instead and the count becomes 51. Later calls match neither branch and
        ' are dropped.
        If (NumTransientMessages < OutputData.MaxMesagesPerJct Or OutputData.MaxMesagesPerJct = -1) Then
            NumTransientMessages = NumTransientMessages + 1
            ReDim Preserve mvarTransientMessages(NumTransientMessages)
            ReDim Preserve mvarTransientMessageTime(NumTransientMessages)
            mvarTransientMessages(NumTransientMessages) = NewMessage
            mvarTransientMessageTime(NumTransientMessages) = CurrentTime
            NumEventMessagesAllJcts = NumEventMessagesAllJcts + 1
            ReDim Preserve EventMessagesByTime(NumEventMessagesAllJcts)
            ReDim Preserve EventJctNumberByTime(NumEventMessagesAllJcts)
            ReDim Preserve EventMessagesActualTime(NumEventMessagesAllJcts)
            EventMessagesByTime(NumEventMessagesAllJcts) = NewMessage
            EventJctNumberByTime(NumEventMessagesAllJcts) = Number
            EventMessagesActualTime(NumEventMessagesAllJcts) = CurrentTime
        ElseIf NumTransientMessages = OutputData.MaxMesagesPerJct Then
            '  add warning message in place of new message just to indicate exceedence
            NumTransientMessages = NumTransientMessages + 1
            ReDim Preserve mvarTransientMessages(NumTransientMessages)
            ReDim Preserve mvarTransientMessageTime(NumTransientMessages)
            mvarTransientMessages(NumTransientMessages) = LanguageObj.GetLangString(LangGroupEnum.langgroupEVENT_MESSAGES, "xxxx Junction yyyy  - messages have exceeded maximum - additional messages will not be shown at/after Time: zzzz seconds", JunctionTypeText(JctType), NumberAndName(False, 1, True), ToSTR(CurrentTime), "")
            mvarTransientMessageTime(NumTransientMessages) = CurrentTime
            NumEventMessagesAllJcts = NumEventMessagesAllJcts + 1
            ReDim Preserve EventMessagesByTime(NumEventMessagesAllJcts)
            ReDim Preserve EventJctNumberByTime(NumEventMessagesAllJcts)
            ReDim Preserve EventMessagesActualTime(NumEventMessagesAllJcts)
            EventMessagesByTime(NumEventMessagesAllJcts) = LanguageObj.GetLangString(LangGroupEnum.langgroupEVENT_MESSAGES, "xxxx Junction yyyy  - messages have exceeded maximum - additional messages will not be shown at/after Time: zzzz seconds", JunctionTypeText(JctType), NumberAndName(False, 1, True), ToSTR(CurrentTime), "")
            EventJctNumberByTime(NumEventMessagesAllJcts) = Number
            EventMessagesActualTime(NumEventMessagesAllJcts) = CurrentTime
        End If
    End Sub

    Public Property JSeparator() As CJctSeparator
        Get
            ' Returns Nothing when no separator is attached.
            If Not mvarSeparator Is Nothing Then
                JSeparator = mvarSeparator
            End If
        End Get
        Set(ByVal Value As CJctSeparator)
        End Set
    End Property

    Private Sub Class_Initialize_Renamed()
        If EXE_Mode Then
            On Error Resume Next
        End If

        JctType = 0
        JctDataAppNum = GetAppNumber("")
        JctDataVersion = -1
        mvarJctIndex = 0
        ThisIsATempObj = False
        mvarNumberOfPipes = 0
        mvarImageSize = -1
        IconIndex = -1
        Defined = False
        SecondElevationUsed = 0
        ' The default elevation and its units are used only when the default units exist and
        ' ParameterData.ElevationSpecified is 1; otherwise elevation is 0 with "None" units.
        If UnitsExist(ParameterData.DefaultElevationUnits) And ParameterData.ElevationSpecified = 1 Then
            Elevation = ParameterData.DefaultElevation
            ElevationOut = ParameterData.DefaultElevation
            ElevationUnits = ParameterData.DefaultElevationUnits
        Else
            Elevation = 0
            ElevationOut = 0
            ElevationUnits = "None"
        End If
        ElevationOut = 0
        ActualXYZUnits = "None"
        Locked = False
        DesignFactor = ParameterData.DesignFactorJct
        InitialPressureType = ParameterData.PressureType
        InitialPressureUnits = "None"
        InitialTemperatureUnits = "None"
        NumInitialConcentrations = 0
        CurveRefDensitySolver = 62.375
        CustomName = "None"
        IconRotation = -1
        RawDataFileName = "None" ' test whether exists when duplicated on form use
        SystemCurveIsFixedFlow = False
        SystemCurvePipeIndexWithFlow = 0
        VRLabelX = -999999
        VRLabelY = -999999 '  default position is pointing to node freely
        ModelStatus = 0
        mvarSpecialCondition = -1
        JctClosedBy = ""
        WorkspaceID = 1
        ShowNameNum = WorkspacePref.ShowNameNum
        ShowOnWorkspace = 5 '  5 takes all defaults for workspace showing - text only at first
        ShowInModelData = -1
        ShowInOutput = -1
        SetShowOnVRDefault()
        mvarNotes = ""
        JctEqnNumber = 0 '  points to array of equation object (calculator)
        WSLabelDefaultLocation = True
        ' Puts "%ALL%" in the cost database list, so a new junction starts with that one entry.
        AddCostDB("%ALL%")

        ' Three multipliers, for material, installation and maintenance. Each defaults to no
        ' change: 100 when the preferred cost units are Percent, 1 otherwise.
        mvarNumCostMults = 3
        mvarCostMultUnits = ParameterData.PreferredUnits(22) '  preferred cost - Percent  for default array
        ReDim mvarCostMultType(mvarNumCostMults)
        ReDim mvarCostMultValue(mvarNumCostMults)
        mvarCostMultType(1) = optobjCostTypeEnum.optobjCostTypeMaterial
        mvarCostMultType(2) = optobjCostTypeEnum.optobjCostTypeInstallation
        mvarCostMultType(3) = optobjCostTypeEnum.optobjCostTypeMaintenance
        If mvarCostMultUnits = "Percent" Then
            mvarCostMultValue(1) = 100.0!
            mvarCostMultValue(2) = 100.0!
            mvarCostMultValue(3) = 100.0!
        Else
            mvarCostMultValue(1) = 1.0!
            mvarCostMultValue(2) = 1.0!
            mvarCostMultValue(3) = 1.0!
        End If
        mvarNumMaxCostGps = 0
        NumService = 2
        ServiceUnits = ParameterData.PreferredUnits(35)
        ServiceStart = -9999
        ServiceEnd = -9999
        mvarNumCostTypeAmounts = 0
        mvarMaxNumConstParams = 0
        mvarNumCostItems = 0
        NumDesignAlerts = 0
        CostNeeded = False '  optimization calculations
        CostDataAvailable = False
        KbaseComponentType = -1
        IsKBaseJct = False
        FluidIndex = 1
        FluidGroup = 0
        FluidPipeIndex = 0
    End Sub

    ''' <summary>
    ''' Exceptions from initialization are logged rather than thrown, so the object can exist with
    ''' only some defaults set.
    ''' </summary>
    Public Sub New()
        Try
            Class_Initialize_Renamed()
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub 'New

    ''' <summary>
    ''' Adds DBDesc only if no entry matches it exactly; regular and energy cost databases keep
    ''' separate lists. Example: calling twice with "%ALL%" leaves a single entry.
    ''' </summary>
    Public Sub AddCostDB(ByRef DBDesc As String, Optional ByRef IsEnergyCost As Boolean = False)
        Dim id, i As Integer

        If Not IsEnergyCost Then
            id = 0
            For i = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(CInt(i)) = DBDesc Then
                    id = i
                    Exit For
                End If
            Next i
            If id = 0 Then '  make a new one
                mvarNumCostDBsUsed = mvarNumCostDBsUsed + 1
                ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
                mvarCostDBDesc(mvarNumCostDBsUsed) = DBDesc
            End If
        Else
            id = 0
            For i = 1 To mvarNumEnergyCostDBsUsed
                If mvarEnergyCostDBDesc(CInt(i)) = DBDesc Then
                    id = i
                    Exit For
                End If
            Next i
            If id = 0 Then '  make a new one
                mvarNumEnergyCostDBsUsed = mvarNumEnergyCostDBsUsed + 1
                ReDim Preserve mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed)
                mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed) = DBDesc
            End If
        End If
    End Sub

    Public Function RefDensityRatio(ByVal rho As Single) As Single
        '   NOTE:  cannot put class reference to CSubstance here as it references
        '     this class (substance has array of junction descendant classes)
        '     so that this class reference cannot store references to 
        '     CSubstance class reference (Compile Error 421)
        If CurveRefDensitySolver <= 0 Or rho <= 0 Then
            RefDensityRatio = 1.0
        Else
            RefDensityRatio = rho / CurveRefDensitySolver
        End If
    End Function

End Class
