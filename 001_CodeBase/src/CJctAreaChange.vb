' Models an area-change junction (conical, abrupt or user-specified) that sits between two pipes
' under a parent junction in JctObj. Setting any base-area property runs CalcBaseArea. It resolves
' the base area in square feet from a user area, a user diameter or a connected pipe in PipeObj.
' When that area changes, UpdateLossFactor derives the loss factor from the pipe area ratio and
' passes the CdA to the parent. LoadFlag suppresses this recalculation while several fields are
' assigned, so the parse and copy routines set it, assign everything, then clear it and run
' CalcBaseArea once. A single comma field order (nine fields plus two optional ones) is written,
' read and compared as scenario data, and the remaining routines fill edit grids, pop-ups,
' multiple-diameter column lists and the property-definition checklist.
Option Strict Off
Option Explicit On
''' <summary>
''' An instance reaches its owner only through ParentJctIndex; while that index is zero,
''' CalcBaseArea and UpdateLossFactor change nothing.
''' </summary>
Friend Class CJctAreaChange

    ' Parameter List Options
    Private Enum jctachnglistItems
        ''' <summary>
        ''' The codes 101 to 109 identify each parameter in three places: the multiple-diameter
        ''' parameter list, grid RowData and the pop-up index, so the three stay consistent only if
        ''' these values stay fixed.
        ''' </summary>
        jctachnglistSpecialCondition = 101
        jctachnglistType = 102
        jctachnglistAngle = 103
        jctachnglistLossValue = 104
        jctachnglistGeometry = 105
        jctachnglistCdA = 106
        jctachnglistBaseArea = 107
        jctachnglistOptFlag = 108
        jctachnglistCostDBDesc = 109
    End Enum
    Public ACType As Integer 'Geometry transition type (0=conical, 1=abrupt, 2=user specified)
    Public Transition As Integer '(1=expansion, 2=contraction)
    Public Angle As Single 'Angle in degress
    ''' <summary>
    ''' Restricted area (CdA) in the units held by mvarRestrictedAreaUnits; RestrictedAreaSqFt
    ''' carries the same value converted to square feet.
    ''' </summary>
    Private mvarRestrictedArea As Single 'CdA
    Private mvarRestrictedAreaUnits As String 'units of the restricted area'
    Private mvarBaseAreaType As Integer '(0=upstream pipe, 1=downstream pipe, 2=user specified area, 3=user specified diameter, 4=upstream reduced, 5=downstream reduced)
    Private mvarBaseAreaValue As Single 'value of the geometry
    Private mvarBaseAreaUnits As String 'units of the base area type
    ''' <summary>
    ''' Held as text and read back with CSng on every access, so LossValueUser and LossValue both
    ''' depend on ToSTR producing a string that CSng can parse.
    ''' </summary>
    Private mvarUserLossValue As String 'user specified loss factor
    Private mvarOptimizeFlag As Integer
    Public JctCostDBDesc As String 'for cost database
    Private mvarNumMDParameters As Integer
    ''' <summary>
    ''' One-based list of enum codes naming the selected multiple-diameter columns; element 0 is
    ''' never used and mvarNumMDParameters gives the filled length.
    ''' </summary>
    Private mvarMDParameters() As Integer
    ''' <summary>
    ''' Snapshot taken by MakeTempJctTypeMDSettings so that ResetJctTypeMDToTempSettings can restore
    ''' the column list.
    ''' </summary>
    Private mvarMDStore As CDynArray 'Store for custom columns
    ''' <summary>
    ''' Base area resolved by CalcBaseArea; it holds -1 when no area could be found, and
    ''' UpdateLossFactor then treats it as missing and produces a loss factor of 0.
    ''' </summary>
    Private mvarBaseAreaSqFt As Single
    ''' <summary>
    ''' Loss factor handed to the solver; it is kept apart from the user string so that
    ''' UpdateLossFactor can store a solver-area result without touching the value the user sees.
    ''' </summary>
    Private mvarSolverLossValue As Single 'SolverValue
    Public RestrictedAreaSqFt As Single
    'Defined by previous (parent) junction
    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public JctSupportsReferencePressure As Boolean
    Public JctDirectionalType As Boolean
    Private mvarTransientSpecialCondition As Integer
    Public NumTransientDataTypes As Integer
    Public NumTransientOutput As Integer
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    'Pipe Connection Variables
    Public ParentJctIndex As Integer 'index number of the parent object
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer
    ''' <summary>
    ''' Eleven slots, indexes 0 to 10, which matches the eleven scenario fields that
    ''' BuildJctTypeScenarioData compares.
    ''' </summary>
    Private mvarDataOrigin(0 To 10) As String
    Private mvarDataOriginDisplay(0 To 10) As String
    'property definitions
    Private mvarNumPropDefs As Integer
    ''' <summary>
    ''' Both property-definition arrays exist only after GetPropertyDefinedString is called with -2;
    ''' JctConnectionsOK and JctPropertiesOK append to them from index 1 on.
    ''' </summary>
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    Public SteadyCV As Single
    ''' <summary>
    ''' While True, every setter that would call CalcBaseArea returns without recalculating, so
    ''' several fields can be assigned before a single recalculation.
    ''' </summary>
    Private LoadFlag As Boolean

    ''' <summary>
    ''' The solver takes the window's loss factor (referenced to the basis area).
    ''' </summary>
    Public Overloads Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        ' Whatever UpdateLossFactor last stored for the solver is replaced with the user value, so
        ' the solver begins from the entered or computed user figure.
        mvarSolverLossValue = LossValueUser
    End Sub

    Public Overloads Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
    End Sub

    Public Overloads Sub TransferSolverValuesToUser(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
        'NOTE:  The GSCParameter parameter is required for this object but not used; it is compatibility with single valued
        'transient objects and is used in WORKMOD.GetSolverValues.
    End Sub

    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)

        ' Option Strict Off converts the Integer implicitly: zero gives False and any other value
        ' gives True.
        LoadFlag = LoadFlagValue
    End Sub

    Public Overloads Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
        'NOTE: The GSCParameter parameter is required for this object but not used; it is compatibility with single valued
        'transient objects and is used in WORKMOD.PutSolverValues.

    End Sub

    ''' <summary>
    ''' Returns chngerrNone on success or an error code. Each change is applied to a temporary copy
    ''' first, so a rejected value leaves the stored property untouched.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
        If EXE_Mode Then
            On Error Resume Next
        End If

        'initialize changes
        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID

            Case ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 marks sizing data as unavailable for this junction, so any
                ' change request is rejected.
                If OptimizeFlag <> -1 Then 'only access when optimizeflag is defined
                    Dim tempOptimize As Integer = OptimizeFlag
                    CommonNumbers.ChangeIntegerValue(ChangeCode, NewIntParam, tempOptimize, ChangeJctSpecificParams)

                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        ' Only 0, 2 and 3 are accepted here. Example: a request that yields 5
                        ' returns chngerrParamValueInvalid and OptimizeFlag keeps its old value.
                        Select Case tempOptimize
                            Case 0, 2, 3
                                OptimizeFlag = tempOptimize
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If
            Case ChangeParamsEnum.prmJctAChangeLossValue
                ' For conical and abrupt types the loss factor is computed by UpdateLossFactor, so
                ' a direct change is reported as a conflict rather than as an invalid value.
                If ACType = 2 Then 'available for user specified only
                    Dim tempSingleParam As Single = LossValueUser
                    Call CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, tempSingleParam, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        ' Zero is allowed and negatives are rejected; the same rule decides
                        ' whether JctPropertiesOK marks the loss value as defined.
                        If tempSingleParam >= 0 Then
                            LossValueUser = tempSingleParam
                        Else
                            ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case Else
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID
        End Select
    End Function

    Public Sub TransientUpdate()
    End Sub

    Public Function GetSolverValueInUserUnits(ByRef solverValueType As GlobalMod.solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single

        ' ReturnUnits is cleared, and the function returns the default 0 because no solver value
        ' exists for this type.
        ReturnUnits = ""

    End Function

    Public Function GetTransientTextData() As String
        'empty function for area change - no data available at this time
    End Function

    ''' <summary>
    ''' Fixed at 1, so the restricted area given by the user is used as the effective CdA without
    ''' scaling.
    ''' </summary>
    Public ReadOnly Property CdAMultiplier() As Single
        Get
            Return 1
        End Get
    End Property

    Public Property RestrictedArea() As Single
        Get
            Return mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            mvarRestrictedArea = Value
            ' When the units are not recognised, RestrictedAreaSqFt keeps its previous value
            ' instead of being set to zero.
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property
    Public Property RestrictedAreaUnits() As String
        Get
            Return mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarRestrictedAreaUnits = Value
            ' Both setters recompute the square-foot value, so the value and its units can be
            ' assigned in either order; the figure is correct once the last one is set.
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property
    Public Property BaseAreaSqFt() As Single
        Get
            Return mvarBaseAreaSqFt
        End Get
        Set(ByVal Value As Single)
            ' UpdateLossFactor runs only when the area actually changes, which keeps repeated
            ' CalcBaseArea calls with the same pipes from raising WorkspaceChangeFlag or resetting
            ' the parent CdA.
            If mvarBaseAreaSqFt <> Value Then
                mvarBaseAreaSqFt = Value
                UpdateLossFactor(diaChangeEnum.diaInput)
            End If
        End Set
    End Property
    Public Property BaseAreaType() As BaseAreaTypeEnum
        Get
            Return mvarBaseAreaType
        End Get
        Set(ByVal Value As BaseAreaTypeEnum)
            ' The three base-area setters each call CalcBaseArea, which does nothing while
            ' LoadFlag is True; bulk loaders depend on this to avoid working with half-assigned
            ' values.
            mvarBaseAreaType = Value
            CalcBaseArea()
        End Set
    End Property
    Public Property BaseAreaValue() As Single
        Get
            Return mvarBaseAreaValue
        End Get
        Set(ByVal Value As Single)
            mvarBaseAreaValue = Value
            CalcBaseArea()
        End Set
    End Property
    Public Property BaseAreaUnits() As String
        Get
            Return mvarBaseAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarBaseAreaUnits = Value
            CalcBaseArea()
        End Set
    End Property
    ''' <summary>
    ''' The reduced variants of diaChangeEnum map to the same storage as their plain counterparts,
    ''' because UpdateLossFactor writes reduced-area results into the same two fields.
    ''' </summary>
    Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            'gets the solver value of the loss factor in basic units
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    ' Reads the user string, which UpdateLossFactor fills for input-area requests;
                    ' diaSolver requests read the separate single-precision solver field.
                    LossValue = CSng(mvarUserLossValue)
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
            End Select

        End Get
    End Property
    Public Property LossValueUser() As Single
        Get
            LossValueUser = CSng(mvarUserLossValue)
        End Get

        Set(ByVal Value As Single)
            ' The value is rounded through ToSTR before the solver copy is made, so the user and
            ' solver values start out identical to what is saved in files.
            mvarUserLossValue = ToSTR(Value)
            mvarSolverLossValue = CSng(mvarUserLossValue)
        End Set
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property
    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If
            ' Valid indexes run from 1 to the count; outside that range the property returns the
            ' Integer default 0, which callers read as no parameter.
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property
    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            ' Changes are forwarded to the parent junction only when ParentJctIndex is positive,
            ' so the parent's value stays in step; a negative index is not forwarded, even though
            ' the area routines accept it through Math.Abs.
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property
    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then
                On Error Resume Next
            End If
            mvarOptimizeFlag = Value
        End Set
    End Property
    '*** Custom Data Routines ***
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' The input is copied first so that both NullFieldInString calls work on the returned
        ' string and the caller's string is left unchanged.
        RemoveNonCustomData = InString
        'If we have data other than change type if is on the first three compare columns and last two lost data colums
        ' remove the compare field otherwise remove everything but the CType field
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, 3, sepTypeEnum.SepTypeComma)
        ' For conical or abrupt types (ACType 0 or 1), comma field 5 is blanked as well; for
        ' user-specified types it is kept.
        If ACType < 2 Then
            ' remove all but type if not user specified - added LossValue approx 1/01
            RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, 5, sepTypeEnum.SepTypeComma)
        End If

    End Function
    ''' <summary>
    ''' Derives the loss factor for conical and abrupt types from the ratio of the parent's two pipe
    ''' areas. The result is stored as the user or solver value, depending on diaChangeType and
    ''' whether the base area uses reduced pipes. The CdA is then pushed to the parent.
    ''' User-specified types (ACType 2) skip the calculation but still update the parent CdA.
    ''' </summary>
    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        Dim TempLossFactor, PipeArea, branchpipeArea As Single
        Dim inputtype As diaChangeEnum
        Dim OldTransition As Integer
        Dim RatioOfAreas As Single
        Dim BaseRatio As Single
        ' A negative parent index is treated like a positive one, so the sign carries no meaning
        ' here.
        Dim parentIndex As Integer = Math.Abs(ParentJctIndex)
        If parentIndex <> 0 Then
            If ACType <= 1 Then
                'choose whether to use the reduced pipe areas
                Select Case BaseAreaType
                    ' A reduced base area turns the diaInput and diaSolver requests into their
                    ' reduced forms, so that the pipe areas and the stored result both use the
                    ' reduced geometry.
                    Case BaseAreaTypeEnum.baseareaUpstreamReduced, BaseAreaTypeEnum.baseareaDownstreamReduced
                        If diaChangeType = diaChangeEnum.diaInput Then
                            inputtype = diaChangeEnum.diaInputReduced
                        ElseIf diaChangeType = diaChangeEnum.diaSolver Then
                            inputtype = diaChangeEnum.diaSolverReduced
                        Else
                            inputtype = diaChangeType
                        End If
                    Case Else
                        inputtype = diaChangeType
                End Select
                ' Ratio supplied by the parent junction and used below, squared, to refer the loss
                ' factor to the chosen base area.
                BaseRatio = JctObj(parentIndex).BaseAreaRatio()

                Dim PipeIndex(2) As Integer
                ' Pipe 1 supplies the branchpipeArea value and pipe 2 the PipeArea value;
                ' CalcBaseArea uses the same order for upstream (1) and downstream (2).
                PipeIndex(1) = PipeIndexFromTag(Math.Abs(JctObj(parentIndex).PipeNumber(1)))
                PipeIndex(2) = PipeIndexFromTag(Math.Abs(JctObj(parentIndex).PipeNumber(2)))
                If PipeIndex(1) > 0 Then
                    branchpipeArea = PipeObj(PipeIndex(1)).Area(inputtype)
                End If
                If PipeIndex(2) > 0 Then
                    PipeArea = PipeObj(PipeIndex(2)).Area(inputtype)
                End If

                'Can this happen - Yes for manifold and others where the pipe number are zero
                If branchpipeArea = 0 And PipeArea = 0 Then
                    TempLossFactor = 0
                    Return 'we cant do anything here
                End If

                'added so sharp edge orifice is caught as independent of area ratio
                If PipeArea > 0 Then 'make sure that both areas are greater than zero
                    If branchpipeArea < PipeArea Then
                        RatioOfAreas = branchpipeArea / PipeArea
                    Else
                        RatioOfAreas = PipeArea / branchpipeArea
                    End If
                Else
                    RatioOfAreas = 1
                End If

                OldTransition = Transition

                ' Equal areas count as an expansion. Example: upstream 2.0 and downstream 0.5
                ' gives a contraction (2); upstream 0.5 and downstream 2.0 gives an expansion (1).
                If branchpipeArea > PipeArea Then
                    Transition = 2 'contraction
                Else
                    Transition = 1 'expansion
                End If

                ' A switch between expansion and contraction marks the workspace as changed,
                ' because Transition is saved with the junction data.
                If OldTransition <> Transition Then
                    WorkspaceChangeFlag = True
                End If

                'Only continue of we have a restricted area
                If mvarBaseAreaSqFt > 0 Then
                    Select Case ACType
                        Case 0 'conical
                            Select Case Transition
                                Case 2 'contraction
                                    TempLossFactor = K_Contraction_Conical(RatioOfAreas, Angle)
                                Case 1 'expansion
                                    TempLossFactor = K_Expansion_Conical(RatioOfAreas, Angle)
                            End Select

                        Case 1 'abrupt
                            Select Case Transition
                                Case 2 'contraction
                                    TempLossFactor = K_Contraction_Abrupt(RatioOfAreas)
                                Case 1 'expansion
                                    TempLossFactor = K_Expansion_Abrupt(RatioOfAreas)
                            End Select
                    End Select
                    'we know that the equations are in terms of Q and that smaller areas go with larger values. Multiply by
                    'the area ratio to get an equivalent loss factor based on the upstream or downstream pipe
                    TempLossFactor = TempLossFactor * BaseRatio ^ 2
                Else
                    TempLossFactor = 0
                End If

                ' The target field follows the possibly reduced request: input requests update the
                ' user string and solver requests update the solver value.
                Select Case inputtype
                    Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                        mvarUserLossValue = ToSTR(TempLossFactor)
                    Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                        mvarSolverLossValue = TempLossFactor
                End Select
            End If

            ' RestrictedAreaSqFt goes to the parent on every path except the early return above,
            ' including user-specified types whose loss factor is not recomputed.
            JctObj(parentIndex).CdASolverSet(CDouble(RestrictedAreaSqFt, False, False))
        End If
    End Sub
    ''' <summary>
    ''' Resolves the base area in square feet from mvarBaseAreaType, then assigns it through
    ''' BaseAreaSqFt so that a change triggers UpdateLossFactor. Nothing happens while LoadFlag is
    ''' True or while there is no parent junction.
    ''' </summary>
    Private Sub CalcBaseArea()

        Dim tempNewBaseAreaSqFt As Single
        Dim tempPipeNumber As Integer
        Dim PipeIndex As Integer
        'If not load flag then process
        If LoadFlag = False Then
            'Get the pipe orientation and use geometry to relate areas in other types
            Dim tempOldBaseAreaSqFt As Single = -1
            ' The current stored area, used for the comparison before assigning.
            tempNewBaseAreaSqFt = BaseAreaSqFt
            Dim parentIndex As Integer = Math.Abs(ParentJctIndex)
            If parentIndex <> 0 Then
                Select Case mvarBaseAreaType
                    Case BaseAreaTypeEnum.baseareaUserArea
                        If UnitsExist(mvarBaseAreaUnits) Then
                            tempOldBaseAreaSqFt = mvarBaseAreaValue * Convert_To_Feet_Squared(mvarBaseAreaUnits)
                        End If
                    Case BaseAreaTypeEnum.baseareaUserDiameter 'diameter
                        ' Uses area = pi/4 * D^2 with D converted to feet. Example: a 2 ft
                        ' diameter gives 0.785398175 * 4 = 3.1416 square feet.
                        If UnitsExist(mvarBaseAreaUnits) Then tempOldBaseAreaSqFt = 0.785398175 * (mvarBaseAreaValue * Convert_To_Feet(mvarBaseAreaUnits)) ^ 2
                    Case BaseAreaTypeEnum.baseareaUpstream, BaseAreaTypeEnum.baseareaUpstreamReduced
                        tempPipeNumber = Math.Abs(JctObj(parentIndex).PipeNumber(1))
                        PipeIndex = PipeIndexFromTag(tempPipeNumber)
                        If PipeIndex <> 0 Then
                            If mvarBaseAreaType = BaseAreaTypeEnum.baseareaUpstream Then
                                ' Pipe-based base areas always use the solver area of the pipe, or
                                ' its reduced solver area, regardless of the request that led
                                ' here.
                                tempOldBaseAreaSqFt = PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver)
                            ElseIf mvarBaseAreaType = BaseAreaTypeEnum.baseareaUpstreamReduced Then
                                tempOldBaseAreaSqFt = PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced)
                            End If
                        End If
                        ' Pipe-based types keep no user value or units, so these are reset, and
                        ' the grids and files then show no stale user entry.
                        mvarBaseAreaValue = 0.0#
                        mvarBaseAreaUnits = "None"
                    Case BaseAreaTypeEnum.baseareaDownstream, BaseAreaTypeEnum.baseareaDownstreamReduced
                        ' The downstream pipe is pipe 2 when the parent has more than one pipe;
                        ' with a single pipe, pipe 1 is used.
                        If JctObj(parentIndex).NumberOfPipes > 1 Then
                            tempPipeNumber = Math.Abs(JctObj(parentIndex).PipeNumber(2))
                        Else
                            tempPipeNumber = Math.Abs(JctObj(parentIndex).PipeNumber(1))
                        End If
                        PipeIndex = PipeIndexFromTag(tempPipeNumber)
                        If PipeIndex <> 0 Then
                            If mvarBaseAreaType = BaseAreaTypeEnum.baseareaDownstream Then
                                tempOldBaseAreaSqFt = PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver)
                            ElseIf mvarBaseAreaType = BaseAreaTypeEnum.baseareaDownstreamReduced Then
                                tempOldBaseAreaSqFt = PipeObj(PipeIndex).Area(diaChangeEnum.diaSolverReduced)
                            End If
                        End If
                        mvarBaseAreaValue = 0.0#
                        mvarBaseAreaUnits = "None"
                End Select

                ' Assigns only on change. If no area could be found, -1 is stored here, and
                ' UpdateLossFactor then computes a zero loss factor.
                If tempOldBaseAreaSqFt <> tempNewBaseAreaSqFt Then
                    BaseAreaSqFt = tempOldBaseAreaSqFt
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Iterator over the property-definition checklist, controlled by PrevLineNumber. -2 resets the
    ''' list. Any other negative value returns in PrevLineNumber the count of entries matching
    ''' ReturnStatus, where 2 matches every entry. A value of zero or more returns the next matching
    ''' entry after that index and sets PrevLineNumber to it, or sets 0 when none are left.
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, _
                                        ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        Dim Starting As Integer
        Dim Index As Integer
        Dim NumDefined As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If
        If PrevLineNumber = -2 Then 'reset the property definitions
            mvarNumPropDefs = 0
            ' Room for ten entries; this class appends at most four (Pipe Connections, Angle, Loss
            ' Value, Base Area) between resets.
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        If PrevLineNumber < 0 Then
            Starting = 1
        Else
            Starting = PrevLineNumber + 1
        End If

        ' End of the list: PrevLineNumber 0 with an empty string tells the caller to stop.
        If Starting > mvarNumPropDefs Then 'no more definitions
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        NumDefined = 0
        For Index = Starting To mvarNumPropDefs
            ' Example with statuses [1, 0, 1] and ReturnStatus 1: a call with -1 returns a count
            ' of 2; calls with 0, 1 and 3 then return index 1, then index 3 (skipping index 2),
            ' then 0.
            If mvarPropDefStatus(Index) = ReturnStatus Or ReturnStatus = 2 Then
                If PrevLineNumber < 0 Then
                    NumDefined = NumDefined + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(Index)
                    Else
                        ' Without DefinitionOnly, the text carries the entry's own status, which
                        ' matters when ReturnStatus is 2 and both statuses are listed.
                        If mvarPropDefStatus(Index) = 0 Then
                            DefinedString = mvarPropDefString(Index) & " = Undefined"
                        Else
                            DefinedString = mvarPropDefString(Index) & " = Defined"
                        End If
                    End If
                    PrevLineNumber = Index
                    Exit For
                End If
            ElseIf Index = mvarNumPropDefs And PrevLineNumber >= 0 Then
                PrevLineNumber = 0
                DefinedString = ""
            End If
        Next Index

        ' Count mode: the count found replaces the negative input, and no text is returned.
        If PrevLineNumber < 0 Then
            PrevLineNumber = NumDefined
            DefinedString = ""
        End If

    End Sub
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        If EXE_Mode Then
            On Error Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Builds the multiple-diameter column list by inserting this type's four columns between the
    ''' common ones. Example: with NumBefore 2 and NumAfter 1 the list is c1, c2, 102, 105, 103,
    ''' 104, c3, where CommonArray supplies c3 at index NumBefore + 1.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim NumAdd As Integer
        Dim Index As Integer

        ' Four codes are added: Type, Geometry, Angle and Loss Value; Base Area, CdA, OptFlag and
        ' CostDBDesc are not among the defaults.
        NumAdd = 4 'add geometry, loss value, base area, cda
        mvarNumMDParameters = NumBefore + NumAdd + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)

        For Index = 1 To NumBefore
            mvarMDParameters(Index) = CommonArray(Index)
        Next Index

        'Add the extra parameters that were skipped.
        mvarMDParameters(NumBefore + 1) = jctachnglistItems.jctachnglistType
        mvarMDParameters(NumBefore + 2) = jctachnglistItems.jctachnglistGeometry
        mvarMDParameters(NumBefore + 3) = jctachnglistItems.jctachnglistAngle 'Geometric Angle #2
        mvarMDParameters(NumBefore + 4) = jctachnglistItems.jctachnglistLossValue

        For Index = 1 To NumAfter
            mvarMDParameters(NumBefore + NumAdd + Index) = CommonArray(NumBefore + Index)
        Next Index
    End Sub
    ''' <summary>
    ''' Writes the header for one column code and advances GridCol by the number of columns it uses.
    ''' Base Area and CdA each take two columns (value and units), which must match the two tab
    ''' fields that FillJctTypeMDGrid appends for them.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        With LocalGrid
            Select Case ParamNum

                Case jctachnglistItems.jctachnglistType 'geometry type
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Type"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                Case jctachnglistItems.jctachnglistGeometry 'geometry (contraction/expansion
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Geometry"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                Case jctachnglistItems.jctachnglistAngle 'angle
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Angle"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                Case jctachnglistItems.jctachnglistLossValue 'lost coefficient
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Loss" & vbCrLf & "Factor"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)


                Case jctachnglistItems.jctachnglistBaseArea 'restriciton area
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Base Area" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)

                Case jctachnglistItems.jctachnglistCdA
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "CdA" & vbCrLf & "Units"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)

                Case jctachnglistItems.jctachnglistOptFlag  'optimization flag
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Sizing" & vbCrLf & "Level"
                    ' Codes not listed here leave GridCol unchanged, so the caller's column
                    ' position does not move.
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)

                Case jctachnglistItems.jctachnglistCostDBDesc
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Jct. Cost" & vbCrLf & "Database"
                    SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Copies the column list from the shared template AllJctTypeObj.JAreaChange, so this junction
    ''' uses the same columns as that template.
    ''' </summary>
    Public Sub TransferMDSettings()
        If EXE_Mode Then
            On Error Resume Next
        End If
        'Store Mult Dia List information from the compdata module to the
        'multi dia settings
        Dim tempAreaChange As CJctAreaChange
        Dim Index As Integer

        tempAreaChange = AllJctTypeObj.JAreaChange
        mvarNumMDParameters = tempAreaChange.NumMDParams
        ReDim mvarMDParameters(mvarNumMDParameters)
        For Index = 1 To mvarNumMDParameters
            mvarMDParameters(Index) = tempAreaChange.MDParam(Index)
        Next Index
        tempAreaChange = Nothing

    End Sub
    ''' <summary>
    ''' Appends one tab-prefixed field per column code to ClipString; the number of fields appended
    ''' for each code must equal the number of header columns that LoadJctTypeMDHeader created for
    ''' it.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, _
                                     ByRef ParamNum As Integer, ByRef ClipString As String)
        'Add data to the clipstring

        If EXE_Mode Then
            On Error Resume Next
        End If
        Select Case ParamNum

            Case jctachnglistItems.jctachnglistType
                If ACType = 0 Then
                    ClipString = ClipString & vbTab & "Conical"
                ElseIf ACType = 1 Then
                    ClipString = ClipString & vbTab & "Abrupt"
                Else
                    ClipString = ClipString & vbTab & "Custom"
                End If

            Case jctachnglistItems.jctachnglistGeometry
                If Transition = 2 Then
                    ClipString = ClipString & vbTab & "Contraction"
                ElseIf Transition = 1 Then
                    ClipString = ClipString & vbTab & "Expansion"
                Else
                    ClipString = ClipString & vbTab & "Unspecified"
                End If

            Case jctachnglistItems.jctachnglistAngle
                ' A negative angle, which InitializeJctType sets as -1, marks the angle as
                ' unspecified and leaves the cell empty.
                If Angle >= 0 Then
                    ClipString = ClipString & vbTab & Format(Angle, "##0.###")
                Else
                    ClipString = ClipString & vbTab
                End If

            Case jctachnglistItems.jctachnglistLossValue
                If LossValueUser >= 0 Then
                    ClipString = ClipString & vbTab & ToSTR(LossValueUser)
                Else
                    ClipString = ClipString & vbTab
                End If

            Case jctachnglistItems.jctachnglistBaseArea
                Select Case mvarBaseAreaType
                    Case BaseAreaTypeEnum.baseareaUserArea 'area option
                        ' User area and user diameter both write the value and its units into the
                        ' two columns that belong to this code.
                        ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                    Case BaseAreaTypeEnum.baseareaUserDiameter 'diameter option
                        ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                    Case BaseAreaTypeEnum.baseareaUpstream 'inlet pipe
                        ' Pipe-based options end with an empty units field, so the row keeps two
                        ' columns for this code.
                        ClipString = ClipString & vbTab & "Upstream Pipe" & vbTab
                    Case BaseAreaTypeEnum.baseareaDownstream 'outlet pipe
                        ClipString = ClipString & vbTab & "Downstream Pipe" & vbTab
                    Case BaseAreaTypeEnum.baseareaUpstreamReduced
                        ClipString = ClipString & vbTab & "Upstream Pipe Reduced" & vbTab
                    Case BaseAreaTypeEnum.baseareaDownstreamReduced
                        ClipString = ClipString & vbTab & "Downstream Pipe Reduced" & vbTab
                End Select
            Case jctachnglistItems.jctachnglistCdA
                If UnitsExist(RestrictedAreaUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(RestrictedArea)
                    ClipString = ClipString & vbTab & Trim(RestrictedAreaUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If

            Case jctachnglistItems.jctachnglistOptFlag
                ' 5 is shown as Sized even though ChangeJctSpecificParams accepts only 0, 2 and 3;
                ' any other value, including -1, is shown as None.
                If mvarOptimizeFlag = 5 Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If

            Case jctachnglistItems.jctachnglistCostDBDesc
                ClipString = ClipString & vbTab & JctCostDBDesc

        End Select

    End Sub
    ''' <summary>
    ''' Inserts the selectable column codes after InsertLineNum, which is advanced past each insert
    ''' so the caller can continue. The Cost Database item appears only when ComplexityLevel is
    ''' below 100. Codes already in the parameter list are then checked.
    ''' </summary>
    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim index As Integer
        'Fill list for user selection.

        With LocalList
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Area Change Type", jctachnglistItems.jctachnglistType)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Geometry", jctachnglistItems.jctachnglistGeometry)

            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Angle", jctachnglistItems.jctachnglistAngle)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss Factor", jctachnglistItems.jctachnglistLossValue)

            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Base Area", jctachnglistItems.jctachnglistBaseArea)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "CdA", jctachnglistItems.jctachnglistCdA)

            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", jctachnglistItems.jctachnglistCostDBDesc)
            End If

            .BindEnd()
        End With

        With LocalList
            For index = 0 To .AFTList.Count - 1
                ' MDParamIndex returns 0 for codes missing from the current list, so only selected
                ' columns are ticked.
                If MDParamIndex(LocalList.AFTList(index).Value) > 0 Then
                    .SetItemChecked(index, True)
                End If
            Next index
        End With

    End Sub
    ''' <summary>
    ''' Restores the list saved by MakeTempJctTypeMDSettings. With ClearTempOnly the snapshot is
    ''' simply dropped, which keeps the current list.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        If EXE_Mode Then
            On Error Resume Next
        End If
        'Return to the original setting (stored when the MD form was first opened)
        Dim Number As Integer

        If ClearTempOnly Then
            mvarMDStore = Nothing
        Else
            ' The list is cleared first because SetJctTypeMDParam appends; restoring each element
            ' in stored order therefore rebuilds the original sequence without duplicates.
            ClearAllJctTypeMDParams()

            'Add settings stored before originally
            With mvarMDStore
                For Number = 1 To .NumElements
                    SetJctTypeMDParam(mvarMDStore(Number), True)
                Next Number
            End With
        End If
    End Sub
    ''' <summary>
    ''' Call this before editing the column list so that a cancel can restore it through
    ''' ResetJctTypeMDToTempSettings.
    ''' </summary>
    Public Sub MakeTempJctTypeMDSettings()
        If EXE_Mode Then
            On Error Resume Next
        End If
        'Store all original settings (return to original settings if the MD form
        'is canceled).
        Dim Index As Integer

        ' Any earlier snapshot is discarded, so only the most recent call can be restored.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray
        With mvarMDStore
            For Index = 1 To mvarNumMDParameters
                .AddElement(mvarMDParameters(Index), -1)
            Next Index
        End With
    End Sub
    Public Function GetCustomHeader() As String
        GetCustomHeader = "[Area Change List]"
    End Function
    '*** Multiple Diameter Routines ***
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Index As Integer

        MDParamIndex = 0
        For Index = 1 To mvarNumMDParameters
            If mvarMDParameters(Index) = Param Then
                MDParamIndex = Index
                Exit Function
            End If
        Next Index
    End Function
    ''' <summary>
    ''' Reads the fields in the order BuildJctTypeData writes them: type, transition, angle, loss
    ''' value, restricted area, restricted units, base type, base value and base units. OptimizeFlag
    ''' and the cost description follow only when CustomJctDataOnly is False.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim INTemp As Integer
        Dim SGTemp As Single

        'set loadflag when reading from file
        Dim LoadFlagState As Boolean = LoadFlag
        ' Suppresses CalcBaseArea in the base-area setters until all three base fields are read,
        ' then restores the caller's LoadFlag state.
        LoadFlag = True

        Call GetIntegerData(DataString, IPos, SepType, ACType, ErrFlag)
        Call GetIntegerData(DataString, IPos, SepType, Transition, ErrFlag)
        Call GetSingleData(DataString, IPos, SepType, Angle, ErrFlag)
        Call GetSingleData(DataString, IPos, SepType, SGTemp, ErrFlag)
        ' The loss value goes through LossValueUser, so the solver loss value is set to match it.
        LossValueUser = SGTemp
        Call GetSingleData(DataString, IPos, SepType, SGTemp, ErrFlag)
        ' The restricted area is read before its units; the units setter then recomputes
        ' RestrictedAreaSqFt with the new value.
        RestrictedArea = SGTemp

        Dim StringTemp As String
        Call GetStringData(DataString, IPos, SepType, StringTemp, ErrFlag, True)
        RestrictedAreaUnits = StringTemp

        Call GetIntegerData(DataString, IPos, SepType, INTemp, ErrFlag)
        ' The Integer is converted implicitly to BaseAreaTypeEnum under Option Strict Off, with no
        ' range check.
        BaseAreaType = INTemp

        Call GetSingleData(DataString, IPos, SepType, SGTemp, ErrFlag)
        BaseAreaValue = SGTemp
        Call GetStringData(DataString, IPos, SepType, StringTemp, ErrFlag, True)
        BaseAreaUnits = StringTemp
        If CustomJctDataOnly = False Then
            'If no custom flag then we have optimize flag and new CostDBDesc entry
            Call GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, StringTemp, ErrFlag, True)
            ' AddFluidComma reverses the RemoveFluidComma applied when writing, so a description
            ' containing the separator survives the round trip.
            JctCostDBDesc = AddFluidComma(StringTemp, True)
        End If

        ' LoadFlag is forced to False so that this CalcBaseArea call runs even when the caller had
        ' loading turned on.
        LoadFlag = False
        CalcBaseArea()

        LoadFlag = LoadFlagState

    End Sub
    ''' <summary>
    ''' Resets the junction to defaults and reports its type name, pipe limit and special-condition
    ''' code to the caller through ByRef arguments.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadFlag = False
        'This initializes the object when the DeclareJunction routine is called

        'Supplied Data To Dynamic Array and MashObj
        JctName = JctTypeName 'Supplied Name
        MaxNumPipes = mvarMaxNumPipes 'to the Allowable Number of Pipes
        ' -1 reports that no special conditions are allowed, which is consistent with
        ' JctSupportsSpecialCondition being False below.
        SpcCond = -1 'to the Allowable Special Conditions

        ACType = 0 'Geometry
        Transition = 1 'Geometry 1=Expansion 2=Contraction

        ' -1 means no angle given; JctPropertiesOK then fails a conical junction until a
        ' non-negative angle is entered.
        Angle = -1 'Geometry Angle #1
        LossValueUser = 0 'Loss Value
        RestrictedArea = 0 'Restricted Area
        RestrictedAreaUnits = "None" 'Restricted Area Units
        ' The base-area fields are assigned directly rather than through their properties, so no
        ' CalcBaseArea runs on partial defaults.
        mvarBaseAreaType = 0 'Base Area
        mvarBaseAreaValue = 0 'Base AreaUser
        mvarBaseAreaUnits = "None" 'Base Area Units
        mvarBaseAreaSqFt = 0 'Base Area Square Feet
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"

        'Routine Flags
        JctHasPipeValues = False
        JctHasRestrictedArea = True
        JctHasCostData = True
        JctHasConstraints = False
        JctHasEvents = False

        JctSupportsSpecialCondition = False
        JctSupportsTransientData = False
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = True

        'Set Transient Data
        TransientSpecialCondition = -1
        NumTransientOutput = 0
        NumTransientDataTypes = 0

    End Sub
    '*** Scenario Data String Routines ***
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim DataString As String
        'Format numbers for automatic solver calculation (decimals only)
        BuildJctTypeData = ""
        DataString = ""
        ' CDecimalWrite is applied to every numeric field but not to units strings, which keeps
        ' numbers in the decimal format expected by the solver.
        DataString = DataString & "," & CDecimalWrite(ToSTR(ACType))
        DataString = DataString & "," & CDecimalWrite(ToSTR(Transition))
        DataString = DataString & "," & CDecimalWrite(ToSTR(Angle))
        DataString = DataString & "," & CDecimalWrite(ToSTR(LossValueUser))
        DataString = DataString & "," & CDecimalWrite(ToSTR(RestrictedArea))
        DataString = DataString & "," & Trim(RestrictedAreaUnits)
        DataString = DataString & "," & CDecimalWrite(ToSTR(mvarBaseAreaType))
        DataString = DataString & "," & CDecimalWrite(ToSTR(mvarBaseAreaValue))
        DataString = DataString & "," & Trim(mvarBaseAreaUnits)
        If CustomJctDataOnly = False Then
            'If no custom flag then we have optimize flag and new CostDBDesc entry
            DataString = DataString & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            ' RemoveFluidComma keeps commas in the description from being read as field
            ' separators.
            DataString = DataString & "," & RemoveFluidComma(JctCostDBDesc, "", True)
        End If

        BuildJctTypeData = DataString
    End Function
    '*** Grid Fill Routines ***
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Index As Integer
        Dim Flag1, Flag2 As Boolean
        Dim tempString As String

        tempString = "Unspecified"

        'First, update the default labels
        With GEGrid
            ' Rows are walked from the bottom up so that RemoveItem does not shift rows not yet
            ' visited. The pair of inlet and outlet elevation rows becomes a single Elevation row.
            For Index = .Rows - 1 To 0 Step -1
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Index, 3) = "Inlet Elevation" Then
                    .TextMatrix(Index, 3) = "Elevation"
                ElseIf .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Index, 3) = "Outlet Elevation" Then
                    .RemoveItem(Index)
                End If
            Next Index
        End With

        Flag2 = AddGEGridSection(GEGrid, "Area Change Model", 0, 0)

        If ACType = 0 Then
            Flag1 = AddGEGridRow(GEGrid, "Geometry", "Conical", 0, jctachnglistItems.jctachnglistType, "")
        ElseIf ACType = 1 Then
            Flag1 = AddGEGridRow(GEGrid, "Geometry", "Abrupt", 0, jctachnglistItems.jctachnglistType, "")
        Else
            Flag1 = AddGEGridRow(GEGrid, "Geometry", "User Specified", 0, jctachnglistItems.jctachnglistType, "")
        End If

        ' A zero or negative angle gets no row at all.
        If Angle > 0 Then
            Flag1 = AddGEGridRow(GEGrid, "Angle", ToSTR(Angle) & " degrees", 0, jctachnglistItems.jctachnglistAngle, "")
        End If

        ' The loss factor is shown only for user-specified types; a stored -1 appears as
        ' Unspecified.
        If ACType > 1 Then
            If LossValueUser = -1 Then
                Flag1 = AddGEGridRow(GEGrid, "Loss Factor", tempString, 0, jctachnglistItems.jctachnglistLossValue, "")
            Else
                Flag1 = AddGEGridRow(GEGrid, "Loss Factor", ToSTR(LossValueUser), 0, jctachnglistItems.jctachnglistLossValue, "")
            End If
        End If


        Select Case mvarBaseAreaType
            Case BaseAreaTypeEnum.baseareaUserArea
                Flag1 = AddGEGridRow(GEGrid, "Base Area", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, jctachnglistItems.jctachnglistBaseArea, "")

            Case BaseAreaTypeEnum.baseareaUserDiameter
                Flag1 = AddGEGridRow(GEGrid, "Base Diameter", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, jctachnglistItems.jctachnglistBaseArea, "")
            Case BaseAreaTypeEnum.baseareaUpstream
                Flag1 = AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area", 0, jctachnglistItems.jctachnglistBaseArea, "")
            Case BaseAreaTypeEnum.baseareaDownstream
                Flag1 = AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area", 0, jctachnglistItems.jctachnglistBaseArea, "")
            Case BaseAreaTypeEnum.baseareaUpstreamReduced
                Flag1 = AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area Reduced", 0, jctachnglistItems.jctachnglistBaseArea, "")
            Case BaseAreaTypeEnum.baseareaDownstreamReduced
                Flag1 = AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area Reduced", 0, jctachnglistItems.jctachnglistBaseArea, "")
        End Select

        ' Without recognised units the CdA row reads Unspecified instead of showing a bare number.
        If UnitsExist(RestrictedAreaUnits) Then
            Flag1 = AddGEGridRow(GEGrid, "CdA", ToSTR(RestrictedArea) & " " & RestrictedAreaUnits, 0, jctachnglistItems.jctachnglistCdA, "")
        Else
            Flag1 = AddGEGridRow(GEGrid, "CdA", tempString, 0, jctachnglistItems.jctachnglistCdA, "")
        End If

        Flag2 = AddGEGridSection(GEGrid, "Optional", 0, 0)
        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        'insert optimization data
        If IsAutomatedSizingUsedAny() Then
            Flag2 = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            Select Case mvarOptimizeFlag
                Case 5
                    Flag1 = AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, jctachnglistItems.jctachnglistOptFlag, "")
                Case 2, 3
                    If mvarOptimizeFlag = 3 Then
                        Flag1 = AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, jctachnglistItems.jctachnglistOptFlag, "")
                    Else
                        Flag1 = AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, jctachnglistItems.jctachnglistOptFlag, "")
                    End If
                Case Else
                    Flag1 = AddGEGridRow(GEGrid, "Sizing Level", "None", 0, jctachnglistItems.jctachnglistOptFlag, "")
            End Select
        ElseIf ShowFullCostInfo() Then
            Flag2 = AddGEGridSection(GEGrid, "Cost", 0, 0)
            Select Case mvarOptimizeFlag
                Case 2
                    Flag1 = AddGEGridRow(GEGrid, "Cost Report", "Included", 0, jctachnglistItems.jctachnglistOptFlag, "")
                Case Else
                    Flag1 = AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, jctachnglistItems.jctachnglistOptFlag, "")
            End Select
        End If
    End Function
    ''' <summary>
    ''' For each row ticked in column 1, copies that group of values from SourceJct.JAreaChange into
    ''' this junction, then recalculates the base area and the loss factor once. Transition is not
    ''' copied, because UpdateLossFactor derives it for conical and abrupt types.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Index As Integer
        Dim tempBoolean As Boolean
        CopyJctTypeDataFromGrid = False

        'just loop through and find which information has been changed.
        tempBoolean = LoadFlag
        ' Holding LoadFlag True stops the three base-area setters from recalculating with a mix of
        ' old and new values.
        LoadFlag = True
        With SourceJct.JAreaChange
            For Index = 0 To GEGrid.Rows - 1
                If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Index, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                    Select Case GEGrid.RowData(Index)
                        Case jctachnglistItems.jctachnglistType
                            ' The Type and Angle rows copy the same pair of values, because the
                            ' angle is meaningful only together with the geometry type.
                            ACType = .ACType
                            Angle = .Angle
                        Case jctachnglistItems.jctachnglistAngle
                            ACType = .ACType
                            Angle = .Angle
                        Case jctachnglistItems.jctachnglistLossValue
                            LossValueUser = .LossValueUser 'ASSIGN THE LOSS COEFFICIENT

                        Case jctachnglistItems.jctachnglistBaseArea
                            BaseAreaType = .BaseAreaType
                            BaseAreaValue = .BaseAreaValue
                            BaseAreaUnits = .BaseAreaUnits
                        Case jctachnglistItems.jctachnglistCdA
                            RestrictedArea = .RestrictedArea
                            RestrictedAreaUnits = .RestrictedAreaUnits
                        Case jctachnglistItems.jctachnglistOptFlag
                            OptimizeFlag = .OptimizeFlag
                    End Select
                End If
            Next Index
        End With
        ' LoadFlag is cleared so that both recalculations below run, then the caller's state is
        ' restored.
        LoadFlag = False
        CalcBaseArea()
        UpdateLossFactor()
        LoadFlag = tempBoolean
    End Function
    ''' <summary>
    ''' Builds the pop-up lines, returned as an array whose entries start at index 1, with the line
    ''' count placed in NumJctTypePopUpLines. TypeFlag 1 gives a compact title list that omits unset
    ''' values. TypeFlag 2 gives a tab list that always shows geometry, loss factor, base area and
    ''' CdA.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim TempData() As String
        Dim TempIndex(), MaxLines As Integer
        Dim tempString As String
        Dim NumLines As Integer
        tempString = "Unspecified"
        'TypeFlag:  1 = title list
        '           2 = tab list

        MaxLines = 10
        ' At most six lines are added (geometry, angle, loss factor, base area, CdA and sizing or
        ' cost), so ten entries leave spare room.
        ReDim TempData(MaxLines)
        ReDim TempIndex(MaxLines)
        NumLines = 0

        NumLines = NumLines + 1
        TempData(NumLines) = "Geometry: "
        TempIndex(NumLines) = jctachnglistItems.jctachnglistType
        If TypeFlag = 2 Then
            If ACType = 0 Then
                TempData(NumLines) = TempData(NumLines) & "Conical"
            ElseIf ACType = 1 Then
                TempData(NumLines) = TempData(NumLines) & "Abrupt"
            Else
                TempData(NumLines) = TempData(NumLines) & "User Specified"
            End If
        Else
            ' The title list joins type and transition into a single word pair. Example: ACType 1
            ' with Transition 2 gives Abrupt Contraction.
            If ACType = 0 And Transition = 2 Then
                TempData(NumLines) = TempData(NumLines) & "Conical Contraction"
            ElseIf ACType = 0 And Transition = 1 Then
                TempData(NumLines) = TempData(NumLines) & "Conical Expansion"
            ElseIf ACType = 1 And Transition = 2 Then
                TempData(NumLines) = TempData(NumLines) & "Abrupt Contraction"
            ElseIf ACType = 1 And Transition = 1 Then
                TempData(NumLines) = TempData(NumLines) & "Abrupt Expansion"
            Else
                TempData(NumLines) = TempData(NumLines) & "User Specified"
            End If
        End If

        If Angle > 0 Then
            NumLines = NumLines + 1
            TempData(NumLines) = "Angle= " & ToSTR(Angle) & " degrees"
            TempIndex(NumLines) = jctachnglistItems.jctachnglistAngle
        End If

        ' Zero or negative loss factors are hidden in the title list; the tab list shows them as
        ' 0.
        If LossValueUser > 0 Then
            NumLines = NumLines + 1
            TempData(NumLines) = "Loss Factor= " & ToSTR(LossValueUser)
            TempIndex(NumLines) = jctachnglistItems.jctachnglistLossValue
        ElseIf TypeFlag = 2 Then
            NumLines = NumLines + 1
            TempData(NumLines) = "Loss Factor= 0"
            TempIndex(NumLines) = jctachnglistItems.jctachnglistLossValue
        End If

        'Base area
        If mvarBaseAreaType >= BaseAreaTypeEnum.baseareaUserArea Or TypeFlag = 2 Then
            NumLines = NumLines + 1
            TempIndex(NumLines) = jctachnglistItems.jctachnglistBaseArea
            Select Case mvarBaseAreaType
                Case BaseAreaTypeEnum.baseareaUserArea 'area
                    TempData(NumLines) = "Base Area= " & ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits
                Case BaseAreaTypeEnum.baseareaUserDiameter 'diameter
                    TempData(NumLines) = "Base Diameter= " & ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits
                Case BaseAreaTypeEnum.baseareaUpstream 'inlet pipe
                    If TypeFlag = 2 Then
                        TempData(NumLines) = "Base Area= Upstream Pipe Area"
                    End If
                Case BaseAreaTypeEnum.baseareaDownstream 'outlet pipe
                    If TypeFlag = 2 Then
                        TempData(NumLines) = "Base Area= Downstream Pipe Area"
                    End If
                Case BaseAreaTypeEnum.baseareaUpstreamReduced
                    If TypeFlag = 2 Then
                        TempData(NumLines) = "Base Area= Upstream Pipe Area Reduced"
                    End If
                Case BaseAreaTypeEnum.baseareaDownstreamReduced
                    If TypeFlag = 2 Then
                        TempData(NumLines) = "Base Area= Downstream Pipe Area Reduced"
                    End If

            End Select
        End If

        If UnitsExist(RestrictedAreaUnits) Then
            NumLines = NumLines + 1
            TempIndex(NumLines) = jctachnglistItems.jctachnglistCdA
            TempData(NumLines) = "CdA= " & ToSTR(RestrictedArea) & " " & RestrictedAreaUnits
        ElseIf TypeFlag = 2 Then
            NumLines = NumLines + 1
            TempIndex(NumLines) = jctachnglistItems.jctachnglistCdA
            TempData(NumLines) = "CdA= " & tempString
        End If

        'optimize flag data
        If IsAutomatedSizingUsedAny() Then
            Select Case mvarOptimizeFlag
                Case 5
                    NumLines = NumLines + 1
                    TempIndex(NumLines) = jctachnglistItems.jctachnglistOptFlag
                    TempData(NumLines) = "Sizing Level= Sized"
                Case 2, 3
                    NumLines = NumLines + 1
                    TempIndex(NumLines) = jctachnglistItems.jctachnglistOptFlag
                    If mvarOptimizeFlag = 3 Then
                        TempData(NumLines) = "Sizing Level= Cost Used in Sizing"
                    Else
                        TempData(NumLines) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    NumLines = NumLines + 1
                    TempIndex(NumLines) = jctachnglistItems.jctachnglistOptFlag
                    TempData(NumLines) = "Sizing Level= None"
            End Select
        ElseIf ShowFullCostInfo() Then
            Select Case mvarOptimizeFlag
                Case 2
                    NumLines = NumLines + 1
                    TempIndex(NumLines) = jctachnglistItems.jctachnglistOptFlag
                    TempData(NumLines) = "Cost Report= Included"
                Case Else
                    NumLines = NumLines + 1
                    TempIndex(NumLines) = jctachnglistItems.jctachnglistOptFlag
                    TempData(NumLines) = "Cost Report= Not Included"
            End Select
        End If

        'Load the data based on the objectindex and fluidindex
        NumJctTypePopUpLines = NumLines
        ' Only the text array is returned; callers find how many entries are filled in
        ' NumJctTypePopUpLines.
        FillJctTypePopUp = TempData


    End Function
    ''' <summary>
    ''' Copies every area-change field from another junction of type 5, the same type index this
    ''' class uses for its name in the constructor. Other types leave the fields unchanged, but
    ''' CalcBaseArea still runs.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim tempBoolean As Boolean
        tempBoolean = LoadFlag
        ' Holds LoadFlag True so that the base-area setters do not recalculate until the type,
        ' value and units are all copied.
        LoadFlag = True

        If OtherJct.JctType = 5 Then 'area change
            With OtherJct.JAreaChange
                ACType = .ACType
                Transition = .Transition
                Angle = .Angle
                LossValueUser = .LossValueUser
                RestrictedArea = .RestrictedArea
                RestrictedAreaUnits = .RestrictedAreaUnits
                BaseAreaType = .BaseAreaType
                BaseAreaValue = .BaseAreaValue
                BaseAreaUnits = .BaseAreaUnits
                CopyOptimizationData(OtherJct.JAreaChange)
            End With
        End If
        LoadFlag = False
        CalcBaseArea()
        LoadFlag = tempBoolean

    End Sub
    ''' <summary>
    ''' Only the optimization flag is copied; the cost database description stays as it is.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherAreaChange As CJctAreaChange)
        If EXE_Mode Then
            On Error Resume Next
        End If
        With OtherAreaChange
            mvarOptimizeFlag = .OptimizeFlag
        End With
    End Sub
    ''' <summary>
    ''' A valid connection needs exactly two pipes with opposite signs and a non-zero first pipe
    ''' number. Example: pipe numbers -4 and 7 give -1 + 1 = 0 and pass, while 4 and 7 give 2 and
    ''' fail. The result is also appended to the property checklist.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        Dim Result As Boolean

        Result = True

        ' Flow requirements, pipe connections
        If Parent.NumberOfPipes <> 2 Then
            Result = False 'Wrong number of pipes
        End If

        If System.Math.Sign(Parent.PipeNumber(1)) + System.Math.Sign(Parent.PipeNumber(2)) <> 0 Then
            Result = False 'slack junction not on the end of a pipe
        End If

        If Parent.PipeNumber(1) = 0 Then
            Result = False 'a pipe is not connected
        End If

        ' Keeps the stored pipe count in step with the parent, whatever the outcome of the check.
        If NumJctTypePipes <> Parent.NumberOfPipes Then
            NumJctTypePipes = Parent.NumberOfPipes
        End If

        ' Appends to the checklist arrays, so GetPropertyDefinedString must be reset with -2
        ' before each round of checks.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If Result Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If

        JctConnectionsOK = Result
    End Function
    ''' <summary>
    ''' Checks the entered values and appends one checklist entry for each item checked. The angle
    ''' is checked only for conical types and the base area only for user area or diameter, so the
    ''' number of entries varies.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        Dim Result As Boolean

        Result = True

        If ACType = 0 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Angle"
            If Angle < 0 Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Loss Value"
        ' A negative loss value always marks the entry as undefined, but it fails the junction
        ' only for user-specified types or when extended results are not allowed.
        If LossValueUser < 0 Then
            If ACType = 2 Or AllowExtendedResults = False Then
                Result = False
            End If
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If

        'Check Base Area
        If mvarBaseAreaType = BaseAreaTypeEnum.baseareaUserArea Or mvarBaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Base Area"
            ' A user base area needs a positive value and recognised units. Example: 0 in2, or 3
            ' with units None, both fail.
            If mvarBaseAreaValue <= 0 Or UnitsExist(mvarBaseAreaUnits) = False Then
                Result = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        JctPropertiesOK = Result

    End Function
    '* SCENARIO SPECIFIC ROUTINE *
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim DataSource As datasourceEnum
        Dim ItemStart As Integer
        Dim ItemTempStart As Integer
        Dim Index As Integer
        Dim TempParentValue As String
        Dim TempScenarioValue As String

        BuildJctTypeScenarioData = ""
        ' A negative ScenarioAppNum means both strings are in the current format, so both versions
        ' are set to this type's version number.
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If
        For Index = 1 To 9
            ' Both read positions advance together, which keeps field Index of the scenario
            ' aligned with field Index of the parent.
            Call GetStringData(ScenarioString, IPos, SepType, TempScenarioValue, ItemTempStart, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempParentValue, ItemStart, True)
            Call CompareDataString(ActionType, BuildJctTypeScenarioData, TempScenarioValue, TempParentValue, DataSource, JctTypeDataSource, ItemTempStart, ItemStart, 0)
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(Index, ScenarioName)
            End If
        Next Index

        If ActionType <> 3 Then
            For Index = 10 To 11
                Call GetStringData(ScenarioString, IPos, SepType, TempScenarioValue, ItemTempStart, True)
                Call GetStringData(ParentString, ParentPos, SepType, TempParentValue, ItemStart, True)
                Call CompareDataString(ActionType, BuildJctTypeScenarioData, TempScenarioValue, TempParentValue, DataSource, JctTypeDataSource, ItemTempStart, ItemStart, 0)
                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(Index, ScenarioName)
                End If
            Next Index
        End If

    End Function
    '*** Multiple Diameter List Routines ***
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        ' Adds a code at the end when Selected and it is absent, or removes it when deselected and
        ' present; any other combination does nothing, so duplicates never arise. Example:
        ' removing 105 from [102, 105, 103] gives [102, 103].
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Index As Integer
        Dim ParamIndex As Integer

        ParamIndex = MDParamIndex(Param)

        If Selected = True And ParamIndex = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Selected = False And ParamIndex > 0 Then
            ' Later codes shift one place to the left to close the gap; the array is then shrunk
            ' to the new count.
            For Index = ParamIndex + 1 To mvarNumMDParameters
                mvarMDParameters(Index - 1) = mvarMDParameters(Index)
            Next Index
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub
    '*** Class Initialize and Terminate Routines ***
    Private Sub Class_Initialize_Renamed()
        ' Type index 5 is the same one CopyJctTypeFrom checks for an area-change junction.
        JctTypeName = JunctionTypeText(5)
        ' This limit is returned by InitializeJctType; JctConnectionsOK separately requires
        ' exactly two pipes.
        mvarMaxNumPipes = 2 'one pipe inlet and one pipe outlet
        mvarNumMDParameters = 0
        ' Becomes the default scenario and parent data version in BuildJctTypeScenarioData when
        ' the scenario's application number is negative.
        JctTypeVerNum = 8
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    '*** Multi Dia Routines ***
    Public Sub ClearAllJctTypeMDParams()
        If EXE_Mode Then
            On Error Resume Next
        End If
        mvarNumMDParameters = 0
        ' Leaves index 1 allocated although the count is 0, so SetJctTypeMDParam can grow the
        ' array with ReDim Preserve.
        ReDim mvarMDParameters(1)
    End Sub
    ''' <summary>
    ''' Converts a column code stored in an older format: 106 becomes 107 (jctachnglistBaseArea in
    ''' the current enum), and every other value passes through unchanged.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        Select Case OldI4Param
            Case 106
                ConvertI4MDParam = 107 'add the cda parameter to the optimize flag
            Case Else
                ConvertI4MDParam = OldI4Param
        End Select
    End Function
    ''' <summary>
    ''' Releases the column snapshot kept by MakeTempJctTypeMDSettings.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        'clear multi dia setting memory
        mvarMDStore = Nothing
    End Sub
End Class
