' Holds one scenario's record of a model and of its solver runs. AddTagNameToList keeps sorted,
' parallel lists of the pipe and junction tags and names in the scenario. ArchiveData copies the
' current solver results, model objects and per-object output strings into arrays indexed by a set
' number. The set number grows with each new set and is reused when a run is recalculated. The
' read-only accessors hand one stored string back by object pointer and set number.
' BuildDBConnects merges the database connections stored for a scenario into a caller's list,
' reading them through the read module.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario

    ''' <summary>
    ''' Parallel 1-based arrays, valid from 1 to NumScenarioJctsTotal and kept in ascending tag
    ''' order by AddTagNameToList; element 0 is never used.
    ''' </summary>
    Dim mvarScenarioJctTagsTotal() As Integer
    Dim mvarScenarioJctNameTotal() As String
    Dim mvarScenarioJctTypeTotal() As Integer
    Public NumScenarioJctsTotal As Integer

    ''' <summary>
    ''' Pipe counterpart of the junction lists above, also sorted by tag, with no type array.
    ''' </summary>
    Dim mvarScenarioPipeTagsTotal() As Integer
    Dim mvarScenarioPipeNameTotal() As String
    Public NumScenarioPipesTotal As Integer


    ''' <summary>
    ''' Read by ScenarioEqnOfState to decide between the state model text and "None".
    ''' </summary>
    Private ScenarioSysProps As SystemProperties

    Private mvarParentFluidGroupApplied As CDynArray
    Private ScenarioFluidGroupApplied As CDynArray
    Private ScenarioGSCVariables As CDynArray
    Private ScenarioGSCGoals As CDynArray
    Private mvarTransientOutputFileNameFullPath As String
    ''' <summary>
    ''' 0 until the first ArchiveData; after that, the highest set number, which is the column the
    ''' latest ArchiveData wrote. Every accessor treats set numbers above it as out of range.
    ''' </summary>
    Private mvarNumArchiveSets As Integer
    Private mvarNumArchiveJcts As Integer
    ''' <summary>
    ''' Junction and pipe output strings indexed (object pointer, set number). The set number is the
    ''' last dimension so ReDim Preserve can add sets.
    ''' </summary>
    Private mvarJctArchiveData(,) As String
    Private mvarNumArchivePipes As Integer
    Private mvarPipeArchiveData(,) As String
    ''' <summary>
    ''' The solver's pipe and junction results of this scenario's last run (ArchiveData), which the
    ''' output tables read when this scenario is shown beside the current one (OpenMSOutputFiles)
    ''' and which come back when it is made current again (UnarchiveData); Nothing without a run.
    ''' </summary>
    Friend PipeResultsArchive() As SolveMod.PipeResultInfo
    Friend JctResultsArchive() As SolveMod.JctResultInfo
    ''' <summary>
    ''' What the output reads of the model of that run, kept with its results and read with them:
    ''' its pipes and junctions (a scenario made current gets objects of its own), its system
    ''' properties and the solver's fluid model (SolveMod.FluidModelState).
    ''' </summary>
    Friend PipeObjArchive() As CPipe
    Friend JctObjArchive() As CJctCommon
    Friend SystemDataArchive As COMPDATA.SystemProperties
    Friend FluidArchive() As Object
    Private mvarGeneralDataArchive() As String
    Private mvarSpecialValveChange() As String
    Private mvarGenOptDataArchive() As String
    Private mvarNumArchiveLegs As Integer
    Private mvarLegArchiveData(,) As String
    ''' <summary>
    ''' Per set, the count of transient event messages saved by ArchiveData. The two message arrays
    ''' below are indexed (set number, message number), the reverse of the other archives.
    ''' </summary>
    Private mvarTransientMessageArchiveNumber() As Integer
    Private mvarTransientMessageArchive(,) As String
    Private mvarTransientMessageArchiveJctTag(,) As Integer
    ''' <summary>
    ''' Per set, a comma-separated list of junction numbers whose transient data was extrapolated,
    ''' or empty when there were none.
    ''' </summary>
    Private mvarTransientJctExtrapolation() As String
    Private mvarNumArchiveOptJcts As Integer
    Private mvarOptJctArchiveData(,) As String
    Private mvarNumArchiveOptPipes As Integer
    Private mvarOptPipeArchiveData(,) As String
    Private mvarNumArchiveCostJcts As Integer
    Private mvarCostJctArchiveData(,) As String
    Private mvarNumArchiveCostPipes As Integer
    Private mvarCostPipeArchiveData(,) As String
    Private mvarNumArchiveGSCVariables As Integer
    Private mvarGSCVariableArchiveData(,) As String
    Private mvarNumArchiveGSCGoals As Integer
    Private mvarGSCGoalArchiveData(,) As String

    Public ReadOnly Property TransientOutputFileNameFullPath() As String
        Get
            TransientOutputFileNameFullPath = mvarTransientOutputFileNameFullPath
        End Get
    End Property
    Public ReadOnly Property TransientMessageArchiveNumber(ByVal ArchiveNum As Integer) As Integer
        Get
            ' Valid set numbers run from 1 to mvarNumArchiveSets. Any other number, including any
            ' call before the first ArchiveData, returns 0, because False converts to 0.
            TransientMessageArchiveNumber = False
            If ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then TransientMessageArchiveNumber = mvarTransientMessageArchiveNumber(ArchiveNum)
        End Get
    End Property
    Public ReadOnly Property CostJctArchiveData(JctPointer As Integer, ArchiveNum As Integer) As String
        Get
            ' Both indices are checked against the counts set by the last ArchiveData. Out of
            ' range, or when that count is 0 because costing was off, the property returns
            ' Nothing. And does not short-circuit, so every test runs, but the array is read only
            ' when all of them pass.
            If JctPointer > 0 And JctPointer <= mvarNumArchiveCostJcts And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then CostJctArchiveData = mvarCostJctArchiveData(JctPointer, ArchiveNum)
        End Get
    End Property
    Public ReadOnly Property CostPipeArchiveData(PipePointer As Integer, ArchiveNum As Integer) As String
        Get
            ' The pipe count is also 0 when ArchiveData found application number 18, so no pipe
            ' cost strings come back for that case.
            If PipePointer > 0 And PipePointer <= mvarNumArchiveCostPipes And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then CostPipeArchiveData = mvarCostPipeArchiveData(PipePointer, ArchiveNum)
        End Get
    End Property
    Public ReadOnly Property GSCVariableArchiveData(VarPointer As Integer, ArchiveNum As Integer) As String
        Get
            ' The variable count is 0 unless the last ArchiveData ran with GSC access set to use,
            ' so the property then returns Nothing for every pointer.
            If VarPointer > 0 And VarPointer <= mvarNumArchiveGSCVariables And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then GSCVariableArchiveData = mvarGSCVariableArchiveData(VarPointer, ArchiveNum)
        End Get
    End Property
    ''' <summary>
    ''' With UseParentData set, the parent's fluid group list is returned instead of the scenario's
    ''' own.
    ''' </summary>
    Public ReadOnly Property FluidGroupApplied(Optional ByVal UseParentData As Boolean = False) As CDynArray
        Get
            If UseParentData Then
                FluidGroupApplied = mvarParentFluidGroupApplied
            Else
                FluidGroupApplied = Me.ScenarioFluidGroupApplied
            End If
        End Get
    End Property


    Public ReadOnly Property GSCVaraiblesApplied() As CDynArray
        Get
            GSCVaraiblesApplied = ScenarioGSCVariables
        End Get
    End Property
    Public ReadOnly Property NumArchiveGSCVariables() As Integer
        Get
            NumArchiveGSCVariables = mvarNumArchiveGSCVariables
        End Get
    End Property
    Public ReadOnly Property NumArchiveGSCGoals() As Integer
        Get
            NumArchiveGSCGoals = mvarNumArchiveGSCGoals
        End Get
    End Property
    Public ReadOnly Property GSCGoalArchiveData(GoalPointer As Integer, ArchiveNum As Integer) As String
        Get
            If GoalPointer > 0 And GoalPointer <= mvarNumArchiveGSCGoals And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then GSCGoalArchiveData = mvarGSCGoalArchiveData(GoalPointer, ArchiveNum)
        End Get
    End Property
    Public ReadOnly Property GSCGoalsApplied() As CDynArray
        Get
            GSCGoalsApplied = ScenarioGSCGoals
        End Get
    End Property
    Public ReadOnly Property OptJctArchiveData(JctPointer As Integer, ArchiveNum As Integer) As String
        Get
            If JctPointer > 0 And JctPointer <= mvarNumArchiveOptJcts And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then OptJctArchiveData = mvarOptJctArchiveData(JctPointer, ArchiveNum)
        End Get
    End Property
    Public ReadOnly Property OptPipeArchiveData(PipePointer As Integer, ArchiveNum As Integer) As String
        Get
            If PipePointer > 0 And PipePointer <= mvarNumArchiveOptPipes And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then OptPipeArchiveData = mvarOptPipeArchiveData(PipePointer, ArchiveNum)
        End Get
    End Property
    Public ReadOnly Property NumArchiveOptJcts() As Integer
        Get
            NumArchiveOptJcts = mvarNumArchiveOptJcts
        End Get
    End Property
    Public ReadOnly Property NumArchiveOptPipes() As Integer
        Get
            NumArchiveOptPipes = mvarNumArchiveOptPipes
        End Get
    End Property
    Public ReadOnly Property GenOptDataArchive(ArchiveNum As Integer) As String
        Get
            ' Filled only by runs with automated sizing, so entries for other sets stay Nothing.
            If ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then GenOptDataArchive = mvarGenOptDataArchive(ArchiveNum)
        End Get
    End Property
    Public ReadOnly Property NumArchiveCostJcts() As Integer
        Get
            NumArchiveCostJcts = mvarNumArchiveCostJcts
        End Get
    End Property
    Public ReadOnly Property NumArchiveCostPipes() As Integer
        Get
            NumArchiveCostPipes = mvarNumArchiveCostPipes
        End Get
    End Property
    Public ReadOnly Property ScenarioEqnOfState() As String
        Get
            Dim T As String = ""


            If EXE_Mode Then On Error Resume Next


            ' When no first project fluid is set there is no equation of state to name, so "None"
            ' is returned rather than the state model text.
            If Not (ScenarioSysProps.ProjectFluid(1) Is Nothing) Then
                T = GetStateModelText((ScenarioSysProps.StateModel))
            Else
                T = "None"
            End If
            ScenarioEqnOfState = T
        End Get
    End Property

    ''' <summary>
    ''' ObjType 2 selects the pipe lists and 1 the junction lists; any other value changes nothing.
    ''' An existing tag only gets its name replaced, and a stored junction type is left as it was. A
    ''' new tag is inserted in ascending order, so no tag is ever stored twice.
    ''' </summary>
    Public Sub AddTagNameToList(ByRef ObjType As Integer, ByRef ObjTag As Integer, ByRef ObjName As String, ByRef ObjJctType As Integer)
        Dim i As Integer
        Dim q As Integer
        Dim TagFound As Integer

        If EXE_Mode Then On Error Resume Next

        If ObjType = 2 Then    'its a pipe
            TagFound = 0
            ' The scan runs from the largest tag downward and stops at the first smaller tag,
            ' which relies on the list being sorted. With an empty list the loop does not run and
            ' the tag counts as new.
            For i = Me.NumScenarioPipesTotal To 1 Step -1
                If mvarScenarioPipeTagsTotal(i) = ObjTag Then
                    'found it
                    TagFound = i
                    Exit For
                ElseIf mvarScenarioPipeTagsTotal(i) < ObjTag Then
                    'not found
                    Exit For
                End If
            Next i
            If TagFound = 0 Then
                NumScenarioPipesTotal = NumScenarioPipesTotal + 1
                ' The arrays grow by one before the shift, so the move into i + 1 below stays in
                ' bounds.
                ReDim Preserve mvarScenarioPipeTagsTotal(Me.NumScenarioPipesTotal)
                ReDim Preserve mvarScenarioPipeNameTotal(Me.NumScenarioPipesTotal)
                q = 1
                ' Larger tags move up one slot until a smaller one is met, and the gap left behind
                ' receives the new entry. Example: tags 3,7,9 and new tag 5: 9 goes to slot 4, 7
                ' goes to slot 3, 3 stops the loop with q = 2, giving 3,5,7,9. If every tag is
                ' larger, q stays 1.
                For i = Me.NumScenarioPipesTotal - 1 To 1 Step -1
                    If mvarScenarioPipeTagsTotal(i) > ObjTag Then
                        mvarScenarioPipeTagsTotal(i + 1) = mvarScenarioPipeTagsTotal(i)
                        mvarScenarioPipeNameTotal(i + 1) = mvarScenarioPipeNameTotal(i)
                    Else
                        q = i + 1
                        Exit For
                    End If
                Next i
                mvarScenarioPipeTagsTotal(q) = ObjTag
                mvarScenarioPipeNameTotal(q) = ObjName
            Else
                mvarScenarioPipeNameTotal(TagFound) = ObjName

            End If

        ElseIf ObjType = 1 Then   'its a junction
            TagFound = 0
            ' Same sorted backward search as for pipes, over the junction tags.
            For i = Me.NumScenarioJctsTotal To 1 Step -1
                If mvarScenarioJctTagsTotal(i) = ObjTag Then
                    'found it
                    TagFound = i
                    Exit For
                ElseIf mvarScenarioJctTagsTotal(i) < ObjTag Then
                    'not found
                    Exit For
                End If
            Next i
            If TagFound = 0 Then
                ' All three junction arrays are grown and shifted together so that one index keeps
                ' naming one junction.
                NumScenarioJctsTotal = NumScenarioJctsTotal + 1
                ReDim Preserve mvarScenarioJctTagsTotal(Me.NumScenarioJctsTotal)
                ReDim Preserve mvarScenarioJctNameTotal(Me.NumScenarioJctsTotal)
                ReDim Preserve mvarScenarioJctTypeTotal(Me.NumScenarioJctsTotal)
                q = 1
                For i = Me.NumScenarioJctsTotal - 1 To 1 Step -1
                    If mvarScenarioJctTagsTotal(i) > ObjTag Then
                        mvarScenarioJctTagsTotal(i + 1) = mvarScenarioJctTagsTotal(i)
                        mvarScenarioJctNameTotal(i + 1) = mvarScenarioJctNameTotal(i)
                        mvarScenarioJctTypeTotal(i + 1) = mvarScenarioJctTypeTotal(i)
                    Else
                        q = i + 1
                        Exit For
                    End If
                Next i
                mvarScenarioJctTagsTotal(q) = ObjTag
                mvarScenarioJctNameTotal(q) = ObjName
                mvarScenarioJctTypeTotal(q) = ObjJctType
            Else
                mvarScenarioJctNameTotal(TagFound) = ObjName

            End If
        End If

    End Sub

    ''' <summary>
    ''' The first call sizes every archive for one set. Later calls either add a set (CreateNewSet)
    ''' or overwrite the current last set, resizing the rows to the model's present junction, pipe,
    ''' leg and GSC counts. The latest set number, mvarNumArchiveSets, is then the column written
    ''' below.
    ''' </summary>
    Public Sub ArchiveData(ByRef CreateNewSet As Boolean)
        Dim ReportAppNum As Integer
        Dim CompTotalStrng As String
        Dim ii As Integer
        Dim k As Integer
        Dim objStr As clsString
        Dim NumDataPoints As Integer
        Dim NumErrorMessages As Integer

        ' The message count is read before anything else so that both branches can size the
        ' message arrays. NumDataPoints is at least 1, so those arrays keep a column even when
        ' there are no messages.
        NumErrorMessages = CodeBase.SolveMod.NumberOfJctEventMessages
        If NumErrorMessages = 0 Then
            NumDataPoints = 1
        Else
            NumDataPoints = NumErrorMessages
        End If

        If EXE_Mode Then On Error Resume Next

        If mvarNumArchiveSets = 0 Then
            mvarNumArchiveSets = 1   '1 is flag to TRFORMR4 that there is no archive data
            ReDim mvarJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, 1)
            ReDim mvarPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, 1)
            ReDim mvarGeneralDataArchive(1)
            ReDim mvarSpecialValveChange(1)
            ReDim mvarGenOptDataArchive(1)
            ReDim mvarLegArchiveData(CodeBase.SolveMod.GetNumLegsInSolver(), 1)
            ReDim mvarTransientMessageArchive(1, NumDataPoints)    'all entries(time) same point
            ReDim mvarTransientMessageArchiveJctTag(1, NumDataPoints)    'all entries(time) same point
            ReDim mvarTransientMessageArchiveNumber(1)
            ReDim mvarTransientJctExtrapolation(1)
            If CodeBase.GlobalMod.IsAutomatedSizingUsedAny Then
                ' The optimization arrays are created only when automated sizing is used by some
                ' object; otherwise they are left unsized.
                ReDim mvarOptJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, 1)
                ReDim mvarOptPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, 1)
            End If
            ReDim mvarCostJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, 1)
            ReDim mvarCostPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, 1)
            ' Without GSC variables or goals the arrays still get a 1 by 1 shape, so they are
            ' never left unsized.
            If CodeBase.GlobalMod.GSCManager.NumVariables > 0 Then
                ReDim mvarGSCVariableArchiveData(CodeBase.GlobalMod.GSCManager.NumVariables, 1)
            Else
                ReDim mvarGSCVariableArchiveData(1, 1)
            End If
            If CodeBase.GlobalMod.GSCManager.NumGoals > 0 Then
                ReDim mvarGSCGoalArchiveData(CodeBase.GlobalMod.GSCManager.NumGoals, 1)
            Else
                ReDim mvarGSCGoalArchiveData(1, 1)
            End If


        Else
            'need to resize arrays in all dimensions
            If CreateNewSet Then
                mvarNumArchiveSets = mvarNumArchiveSets + 1
                ReDim Preserve mvarJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, mvarNumArchiveSets)
                ReDim Preserve mvarPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, mvarNumArchiveSets)
                ReDim Preserve mvarGeneralDataArchive(mvarNumArchiveSets)
                ReDim Preserve mvarSpecialValveChange(mvarNumArchiveSets)
                ReDim Preserve mvarGenOptDataArchive(mvarNumArchiveSets)
                ReDim Preserve mvarLegArchiveData(CodeBase.SolveMod.GetNumLegsInSolver(), mvarNumArchiveSets)
                ' ReDim Preserve can change only the last dimension, and here the set number is
                ' the first dimension. ResizeArchive therefore builds a new array and copies the
                ' overlap.
                mvarTransientMessageArchive = ResizeArchive(mvarTransientMessageArchive, mvarNumArchiveSets, NumDataPoints)
                mvarTransientMessageArchiveJctTag = ResizeArchive(mvarTransientMessageArchiveJctTag, mvarNumArchiveSets, NumDataPoints)
                ReDim Preserve mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
                ReDim Preserve mvarTransientJctExtrapolation(mvarNumArchiveSets)
                If CodeBase.GlobalMod.IsAutomatedSizingUsedAny Then
                    ReDim Preserve mvarOptJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, mvarNumArchiveSets)
                    ReDim Preserve mvarOptPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, mvarNumArchiveSets)
                End If
                ReDim Preserve mvarCostJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, mvarNumArchiveSets)
                ReDim Preserve mvarCostPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, mvarNumArchiveSets)
                ' When there are no variables, the plain ReDim drops every earlier set of variable
                ' data. The count written further down is then 0 either way.
                If CodeBase.GlobalMod.GSCManager.NumVariables > 0 Then ReDim Preserve mvarGSCVariableArchiveData(CodeBase.GlobalMod.GSCManager.NumVariables, mvarNumArchiveSets) Else ReDim mvarGSCVariableArchiveData(1, 1)
                If CodeBase.GlobalMod.GSCManager.NumGoals > 0 Then ReDim Preserve mvarGSCGoalArchiveData(CodeBase.GlobalMod.GSCManager.NumGoals, mvarNumArchiveSets) Else ReDim mvarGSCGoalArchiveData(1, 1)
            Else
                'dont need a new column, just resezing of rows. This could happen if machine recalcs the scenario
                ReDim Preserve mvarJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, mvarNumArchiveSets)
                ReDim Preserve mvarPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, mvarNumArchiveSets)
                ReDim Preserve mvarGeneralDataArchive(mvarNumArchiveSets)
                ReDim Preserve mvarSpecialValveChange(mvarNumArchiveSets)
                ReDim Preserve mvarGenOptDataArchive(mvarNumArchiveSets)
                ReDim Preserve mvarLegArchiveData(CodeBase.SolveMod.GetNumLegsInSolver(), mvarNumArchiveSets)
                ' On a recalculation the set count is unchanged, so only the last dimension
                ' (message count) differs and ReDim Preserve is allowed here.
                ReDim Preserve mvarTransientMessageArchive(mvarNumArchiveSets, NumDataPoints)
                ReDim Preserve mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, NumDataPoints)
                ReDim Preserve mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
                ReDim Preserve mvarTransientJctExtrapolation(mvarNumArchiveSets)
                If CodeBase.GlobalMod.IsAutomatedSizingUsedAny Then
                    ReDim Preserve mvarOptJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, mvarNumArchiveSets)
                    ReDim Preserve mvarOptPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, mvarNumArchiveSets)
                End If
                ReDim Preserve mvarCostJctArchiveData(CodeBase.GlobalMod.MaxJctIndex, mvarNumArchiveSets)
                ReDim Preserve mvarCostPipeArchiveData(CodeBase.GlobalMod.MaxPipeIndex, mvarNumArchiveSets)
                If CodeBase.GlobalMod.GSCManager.NumVariables > 0 Then ReDim Preserve mvarGSCVariableArchiveData(CodeBase.GlobalMod.GSCManager.NumVariables, mvarNumArchiveSets) Else ReDim mvarGSCVariableArchiveData(1, 1)
                If CodeBase.GlobalMod.GSCManager.NumGoals > 0 Then ReDim Preserve mvarGSCGoalArchiveData(CodeBase.GlobalMod.GSCManager.NumGoals, mvarNumArchiveSets) Else ReDim mvarGSCGoalArchiveData(1, 1)
            End If
        End If

        ' Each junction's ArchiveOutput string fills row k of the current set. Rows for indices
        ' above MaxJctIndex, left over from a larger earlier model, keep their old strings, but
        ' the count stored here bounds what the accessor returns.
        mvarNumArchiveJcts = CodeBase.GlobalMod.MaxJctIndex
        For k = 1 To CodeBase.GlobalMod.MaxJctIndex
            mvarJctArchiveData(k, mvarNumArchiveSets) = CodeBase.GlobalMod.JctObj(k).ArchiveOutput
        Next k
        mvarNumArchivePipes = CodeBase.GlobalMod.MaxPipeIndex
        For k = 1 To CodeBase.GlobalMod.MaxPipeIndex
            mvarPipeArchiveData(k, mvarNumArchiveSets) = CodeBase.GlobalMod.PipeObj(k).ArchiveOutput
        Next k
        ' Clone gives the archive arrays of their own, so later resizing or reassignment of the
        ' live solver and object arrays does not change them.
        PipeResultsArchive = CType(CodeBase.SolveMod.PipeResults.Clone, SolveMod.PipeResultInfo())
        JctResultsArchive = CType(CodeBase.SolveMod.JctResults.Clone, SolveMod.JctResultInfo())
        PipeObjArchive = CType(CodeBase.GlobalMod.PipeObj.Clone, CPipe())
        JctObjArchive = CType(CodeBase.GlobalMod.JctObj.Clone, CJctCommon())
        SystemDataArchive = COMPDATA.SystemData
        FluidArchive = SolveMod.FluidModelState()
        ' The optimization pipe count is set only when automated sizing is used. Otherwise it is 0
        ' and OptPipeArchiveData returns Nothing for every pipe.
        mvarNumArchiveOptJcts = 0
        If CodeBase.GlobalMod.IsAutomatedSizingUsedAny Then
            mvarNumArchiveOptPipes = CodeBase.GlobalMod.MaxPipeIndex
            For k = 1 To CodeBase.GlobalMod.MaxPipeIndex
                mvarOptPipeArchiveData(k, mvarNumArchiveSets) = CodeBase.GlobalMod.PipeObj(k).ArchiveOptimizationOutput
            Next k
        Else
            mvarNumArchiveOptPipes = 0
        End If

        ' A cost level of 0 means no cost strings are stored and both cost counts are 0.
        If CodeBase.Optimization.CostSettings.CostLevel = 0 Then
            mvarNumArchiveCostJcts = 0
        Else
            mvarNumArchiveCostJcts = CodeBase.GlobalMod.MaxJctIndex
            For k = 1 To CodeBase.GlobalMod.MaxJctIndex
                mvarCostJctArchiveData(k, mvarNumArchiveSets) = CodeBase.GlobalMod.JctObj(k).ArchiveCostOutput
            Next k
        End If
        If CodeBase.Optimization.CostSettings.CostLevel = 0 Then
            mvarNumArchiveCostPipes = 0
        Else
            ReportAppNum = COMMON.GetAppNumber(CompTotalStrng) 'finding the type of application 'IntArray=Compressor
            If ReportAppNum = 18 Then  'chilled water system
                mvarNumArchiveCostPipes = 0
            Else
                mvarNumArchiveCostPipes = CodeBase.GlobalMod.MaxPipeIndex
                For k = 1 To CodeBase.GlobalMod.MaxPipeIndex
                    mvarCostPipeArchiveData(k, mvarNumArchiveSets) = CodeBase.GlobalMod.PipeObj(k).ArchiveCostOutput
                Next k
            End If
        End If
        ' GSC data is stored only when GSC access is set to use; in every other access mode both
        ' GSC counts are 0.
        If CodeBase.GlobalMod.FORMMDI.gscAccess = CodeBase.GlobalMod.gscAccessEnum.gscAccessUse Then
            mvarNumArchiveGSCVariables = CodeBase.GlobalMod.GSCManager.NumVariables
            For k = 1 To mvarNumArchiveGSCVariables
                mvarGSCVariableArchiveData(k, mvarNumArchiveSets) = CodeBase.GlobalMod.GSCManager.VariableObj(k).ArchiveOutput
            Next k
            mvarNumArchiveGSCGoals = CodeBase.GlobalMod.GSCManager.NumGoals
            For k = 1 To mvarNumArchiveGSCGoals
                mvarGSCGoalArchiveData(k, mvarNumArchiveSets) = CodeBase.GlobalMod.GSCManager.GoalObj(k).ArchiveOutput
            Next k
        Else
            'not using GSC
            mvarNumArchiveGSCVariables = 0
            mvarNumArchiveGSCGoals = 0
        End If
        objStr = New clsString
        If mvarNumArchiveSets >= 1 Then     'This is always true. OK...
            ' ArchiveGeneralInfo fills the one objStr for each code in turn: code 1 is stored as
            ' general data, code 2 as the special valve change, and code 3, only with automated
            ' sizing, as general optimization data.
            CodeBase.SolveMod.ArchiveGeneralInfo(1, objStr)    'General Information stuff that can be archived is handled here
            mvarGeneralDataArchive(mvarNumArchiveSets) = objStr.Data
            CodeBase.SolveMod.ArchiveGeneralInfo(2, objStr)    'General Information stuff that can be archived is handled here
            mvarSpecialValveChange(mvarNumArchiveSets) = objStr.Data
            If CodeBase.GlobalMod.IsAutomatedSizingUsedAny Then
                CodeBase.SolveMod.ArchiveGeneralInfo(3, objStr)    'General Information stuff that can be archived is handled here 'For Optimization Calculation
                mvarGenOptDataArchive(mvarNumArchiveSets) = objStr.Data
            End If

            ' One string per solver leg is stored. The leg count read here matches the row size
            ' given to mvarLegArchiveData above.
            mvarNumArchiveLegs = CodeBase.SolveMod.GetNumLegsInSolver
            For ii = 1 To mvarNumArchiveLegs
                CodeBase.SolveMod.ArchiveLegData(ii, objStr)
                mvarLegArchiveData(ii, mvarNumArchiveSets) = objStr.Data
            Next

            ' Messages and their junction tags share the index k, so message k of a set belongs to
            ' the junction tag stored at the same position.
            mvarTransientMessageArchiveNumber(mvarNumArchiveSets) = NumErrorMessages
            For k = 1 To NumErrorMessages   'there are a max of 10 error locations in the transients, however in GIO only one error is allowed to migrate through solver...
                mvarTransientMessageArchive(mvarNumArchiveSets, k) = CodeBase.JUNCTION.EventMessagesByTime(k)
                mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, k) = CodeBase.JUNCTION.EventJctNumberByTime(k)
            Next k
            ' The list is rebuilt from empty on each call, so a recalculation does not keep
            ' junction numbers from the previous run. Example: junctions numbered 4 and 12
            ' extrapolated gives "4,12".
            mvarTransientJctExtrapolation(mvarNumArchiveSets) = ""
            For k = 1 To CodeBase.GlobalMod.MaxJctIndex
                If CodeBase.GlobalMod.JctObj(k).TransientDataExtrapolated = True Then
                    If Len(mvarTransientJctExtrapolation(mvarNumArchiveSets)) = 0 Then
                        mvarTransientJctExtrapolation(mvarNumArchiveSets) = CStr(CodeBase.GlobalMod.JctObj(k).Number)
                    Else
                        mvarTransientJctExtrapolation(mvarNumArchiveSets) = mvarTransientJctExtrapolation(mvarNumArchiveSets) & "," & CStr(CodeBase.GlobalMod.JctObj(k).Number)
                    End If
                End If
            Next k

        End If
        objStr = Nothing

    End Sub
    ''' <summary>
    ''' Returns a new array sized (Rows, Cols) that holds the overlap with Source, copied by index
    ''' from 0. Example: Source sized (1, 3) resized to (2, 1) keeps rows 0 to 1 and columns 0 to 1,
    ''' so messages 2 and 3 of set 1 are dropped and row 2 starts at default values. With Source
    ''' Nothing, an all-default array comes back.
    ''' </summary>
    Private Shared Function ResizeArchive(Of T)(ByVal Source(,) As T, ByVal Rows As Integer, ByVal Cols As Integer) As T(,)
        Dim Result(Rows, Cols) As T
        Dim r As Integer
        Dim c As Integer
        If Source IsNot Nothing Then
            For r = 0 To Math.Min(Rows, Source.GetUpperBound(0))
                For c = 0 To Math.Min(Cols, Source.GetUpperBound(1))
                    Result(r, c) = Source(r, c)
                Next c
            Next r
        End If
        Return Result
    End Function
    Private Sub BuildDBConnects(ByRef ScenarioIndex As Integer, ByRef NumDBConnects As Integer, ByRef DBConnect() As CDatabaseObject, ByRef ErrLocation As String)
        'this sub gets the (NumDBConnect) database connection settings
        'that is stored in the (ScenarioStream) variable

        Dim ErrSeverity As Integer
        Dim InputLine As String
        Dim i As Integer
        Dim DBIndex As Integer
        Dim TotalNumDB, DBCount As Integer
        Dim NumDBIS As Integer
        Dim DBObj As CDatabaseObject

        Dim errstr As String
        Dim objstr As clsString


        ErrSeverity = 0
        ErrLocation = ""


        ' In EXE_Mode any runtime error jumps to ABORT_GRAPHICS, which adds this module's name and
        ' the error details to ErrLocation and shows them.
        If EXE_Mode Then On Error GoTo ABORT_GRAPHICS


        ' NumDBConnects is both input and output: on entry it holds the count already in
        ' DBConnect, and on return it holds the merged count.
        TotalNumDB = NumDBConnects
        'its greater than 0 since the first entry was read once already
        'the next read gets filerecord(numdbconnect+1).
        '...see, read until error...only works if arrays can be resized

        If ScenarioIndex = 0 Then
            Call SendDataToReadMod(-1)
        Else
            Call COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(-1)
        End If

        NumDBIS = 0
        errstr = "Number of Databases"
        GetInputLine(errstr, ErrSeverity, InputLine, ErrLocation)
        ' GetInputLine reports through ErrSeverity. The line is parsed only when ErrSeverity is
        ' above 0. When it is 0 and READMOD.AbortRead is not set, the method returns at once with
        ' DBConnect unchanged.
        If ErrSeverity = 0 And READMOD.AbortRead = False Then Exit Sub
        If ErrSeverity > 0 Then
            NumDBIS = CInteger(InputLine)
        End If

        ' Each entry is matched to an existing connection by Description. A live entry replaces
        ' the match or is appended at the end. A deleted entry removes the match, and a deleted
        ' entry with no match is ignored.
        For DBCount = 1 To NumDBIS

            errstr = "Database" & ToSTR(DBCount)
            GetInputLine(errstr, ErrSeverity, InputLine, ErrLocation)
            If ErrSeverity = 0 And READMOD.AbortRead = False Then Exit Sub
            If ErrSeverity > 0 Then

                DBObj = Nothing
                DBObj = New CDatabaseObject
                Call DBObj.ParseDBInfo(InputLine, "")
                DBIndex = 0
                For i = 1 To NumDBConnects
                    If DBConnect(i).Description = DBObj.Description Then
                        DBIndex = i
                        Exit For
                    End If
                Next i

                If Not DBObj.DBDeletedFlag Then
                    If DBIndex = 0 Then
                        'add to the end
                        NumDBConnects = NumDBConnects + 1
                        ReDim Preserve DBConnect(NumDBConnects)
                        DBIndex = NumDBConnects
                    End If
                    DBConnect(DBIndex) = DBObj
                Else
                    If DBIndex > 0 Then
                        'database has been deleted
                        For i = DBIndex + 1 To NumDBConnects
                            DBConnect(i - 1) = DBConnect(i)
                        Next i
                        TotalNumDB = TotalNumDB - 1
                        NumDBConnects = NumDBConnects - 1
                        ReDim Preserve DBConnect(NumDBConnects)
                    End If
                End If
            End If
        Next DBCount
        DBObj = Nothing


        Exit Sub


ABORT_GRAPHICS:

        ' The module tag and error details are appended to any text already in ErrLocation, so the
        ' caller gets both.
        objstr = New clsString(ErrLocation)
        objstr.Add("[MODULE: GIO.CScenario]" & GetErrorInfo(Err))
        ErrLocation = objstr.Data
        objstr = Nothing

        READMOD.DisplayErrors(ppAppHook, ErrLocation)

        Exit Sub

    End Sub
End Class
