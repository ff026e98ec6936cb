' Restores a saved scenario into the live model and lists scenario trees. LoadScenario copies the
' scenario's stored control, fluid, output, sizing, cost and GSC settings into the shared
' application state. When asked, it then rebuilds the junctions and pipes by merging the parent
' model's element strings with this scenario's own element strings, runs database checks, regroups
' and redraws the workspace. The mvarScenario data arrays and their Done flags hold the scenario's
' own element records that this merge consumes. SetDBConnectsSameAsParent copies the parent's
' database connections into the scenario, and the two LoadScenarioIntoList overloads add this
' scenario and its descendants to a list control.
Partial Class CScenario

    Public Name As String
    ''' <summary>
    ''' Count of used entries in mvarScenarioJctData and mvarScenarioJctDone, which LoadScenario
    ''' reads from index 1 up to this value.
    ''' </summary>
    Public NumScenarioJcts As Integer
    Dim mvarScenarioJctData() As String  'assume the length is MaxJctIndex
    ''' <summary>
    ''' During LoadScenario each entry is set to NONE, then to YES when a parent junction matches
    ''' it; entries still at NONE are junctions that exist only in this scenario and are created
    ''' afterwards.
    ''' </summary>
    Dim mvarScenarioJctDone() As Integer  'assume the length is MaxJctIndex

    ''' <summary>
    ''' Count of used entries in the pipe data and done arrays, read from index 1 up to this value.
    ''' </summary>
    Public NumScenarioPipes As Integer
    Dim mvarScenarioPipeData() As String  'assume the length is MaxPipeIndex
    Dim mvarScenarioPipeDone() As Integer  'assume the length is maxpipeindex

    'MODULE_NAME: cScenarioinfo.cls
    '
    'Description:  This file contains all the routines to store and retrieve data
    '              between the active project and a specified scenario
    Function LoadScenario(Optional ByRef DoObjcts As Boolean = True) As String

        'Set the index to this scenario in the scenario manager
        Dim NewScenarioIndex As Integer

        ' Returns an empty string when every stage completes; a jump to Skip instead returns the
        ' StatusFill text of the stage that stopped, e.g. "User cancelled scenario loading." when
        ' a check is cancelled. With DoObjcts False only the settings are copied, and no
        ' junctions, pipes or database checks are processed.
        NewScenarioIndex = ScenarioMgr.GetScenarioIndex(FullPath)

        'Reset the slurry module access
        FORMMDI.SlurryModulesAccess = ScenarioSSLModel

        FORMMDI.APS_ANS_SizingMode = ScenarioSizingDesignType

        Dim Status As String
        Dim StatusFill As String
        Dim ParentData As String

        FORMMDI.displayStatus("Loading Scenario -- Setting Up Parent Information")

        'set up parent structures
        BuildScenarioUDTs(True)

        FORMMDI.displayStatus("Loading Scenario -- Setting Up Database Connections")

        SetUpDBConnections(False)

        FORMMDI.displayStatus("Loading Scenario -- Setting Solution Control")
        StatusFill = "Setting Solution Control"
        Dim I As Integer
        FORMMDI.AnalysisType = ScenarioAnalysisType

        FORMMDI.gscAccess = ScenarioGscAccess

        FORMMDI.costcalcMode = ScenarioCostCalcMode

        ' Mirrors checklist flags 0 to 8 onto the toolbar; flag 2 is overwritten further down by
        ' IsFluidAllDefined, so that later assignment must stay after this loop.
        For I = 0 To 8
            If (ScenarioChecklist(I)) Then
                FORMMDI.ToolbarChecked(I) = True
            Else
                FORMMDI.ToolbarChecked(I) = False
            End If
        Next I

        ' When EmptyString reports the stored path empty, the background path is set to an empty
        ' string so the previous workspace picture is not kept.
        If (Not EmptyString(ScenarioBackgroundPicturePath)) Then
            FORMWorkspace.BackgroundPicturePath = ScenarioBackgroundPicturePath
        Else
            FORMWorkspace.BackgroundPicturePath = ""
        End If

        SolutionData = mvarScenarioSolutionCtrl

        OutputFileName = mvarScenarioOutputFileName

        FORMMDI.displayStatus("Loading Scenario -- Setting Transient Control Data")
        StatusFill = "Setting Transient Control Data"
        TransientControl = ScenarioTransientControlData

        FORMMDI.displayStatus("Loading Scenario -- Setting Fluid Data")
        StatusFill = "Setting Transient Control Data"
        SystemData.CopyMeFrom(ScenarioSysProps)

        'update for old programs
        If (SystemData.ViscosityData.ViscosityModel = 0 And SystemData.KCorrectForNonnewtonianMethod = 0) Then
            SystemData.KCorrectForNonnewtonianMethod = 1

            PutBit(1, 1, SystemData.KCorrectForNonnewtonian)
            PutBit(1, 2, SystemData.KCorrectForNonnewtonian)
            PutBit(1, 3, SystemData.KCorrectForNonnewtonian)
            PutBit(1, 4, SystemData.KCorrectForNonnewtonian)
        End If

        Dim mResult As Integer
        mResult = 0
        ' mResult becomes 1 here only when a Chempak fluid is used and ChempakStatus is 0; the
        ' user is warned, but the load continues.
        If (IsAChempakFluidUsed(SystemData)) Then
            CheckChempakAvailability()
            If (ChempakStatus = 0) Then
                Dim message As String
                message = "The scenario you are loading uses the Chempak fluid database."
                message += " However, there was a problem obtaining a license for Chempak."
                message += vbCrLf & vbCrLf
                message += "You will not be able to access the Chempak fluid database or run the model until a valid license is found."
                ShowMessage(message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                mResult = 1
            End If
        End If
        ' Placed after SystemData is loaded; it replaces the value the checklist loop set for flag
        ' 2.
        FORMMDI.ToolbarChecked(2) = IsFluidAllDefined()

        FORMMDI.displayStatus("Loading Scenario -- Setting Output Control")
        StatusFill = "Setting Output Control"
        OutputData.CopyMeFrom(ScenarioOutputData)

        'assign internal pipe output based on parent
        OutputData.NeedToCheckChildOutput = True
        SetPipeInternalOutputs()


        NumJctDeltas = NumScenarioJctDeltas

        ' JctDeltas is 1-based with index 0 unused: with NumScenarioJctDeltas of 3 it is sized
        ' 0..3 and entries 1 to 3 are copied, while a count of 0 still allocates 0..5 and the copy
        ' loop runs zero times.
        If (NumJctDeltas > 0) Then
            ReDim JctDeltas(NumJctDeltas)
        Else
            ReDim JctDeltas(5)
        End If

        For I = 1 To NumJctDeltas
            JctDeltas(I) = ScenarioJctDeltas(I)
        Next


        FORMMDI.displayStatus("Loading Scenario -- Setting Visual Report Control")
        StatusFill = "Setting Output Control"
        VisualOutput.CopyMeFrom(ScenarioVRData)

        ' Only the status text differs between these branches; the optimization and cost copies
        ' that follow run in both cases.
        If (IsAutomatedSizingUsedAny()) Then
            FORMMDI.displayStatus("Loading Scenario -- Setting Sizing Control")
            StatusFill = "Setting Sizing Control"
        Else
            FORMMDI.displayStatus("Loading Scenario -- Setting Cost Settings")
            StatusFill = "Setting Cost Settings"
        End If
        OptimizationData.CopyMeFrom(ScenarioOptCtrl)
        CostSettings.CopyMeFrom(ScenarioCostSettings)
        ' These three calls run only after both OptimizationData and CostSettings have been copied
        ' from the scenario.
        XferOptCostInfo()
        ResetEnergyCostInfo()
        SetOptControlStatus()

        FORMMDI.displayStatus("Loading Scenario -- Setting GSC Control")
        StatusFill = "Setting GSC Control"
        GSCData.CopyMeFrom(ScenarioGSCCtrl)

        Dim j As Integer
        Dim ScenarioID As Integer
        Dim NewElementPos As Integer
        With GSCManager
            ' Every GSC variable is first switched off, then only those whose IDs appear in
            ' ScenarioGSCVariables are switched back on; an ID whose lookup index is not above 0
            ' is ignored.
            For j = 1 To .NumVariables
                .VariableObj(j).Apply = False
            Next
        End With

        With ScenarioGSCVariables
            For j = 1 To .NumElements
                ScenarioID = CInt(.Element(j))
                NewElementPos = GSCManager.GetVariableIndexFromID(ScenarioID)
                If (NewElementPos > 0) Then
                    GSCManager.VariableObj(NewElementPos).Apply = True
                End If
            Next
        End With

        With GSCManager
            ' Goals follow the same clear-then-apply pattern as the variables above, using
            ' ScenarioGSCGoals and GetGoalIndexFromID.
            For j = 1 To .NumGoals
                .GoalObj(j).Apply = False
            Next
        End With

        With ScenarioGSCGoals
            For j = 1 To .NumElements
                ScenarioID = CInt(.Element(j))
                NewElementPos = GSCManager.GetGoalIndexFromID(ScenarioID)
                If (NewElementPos > 0) Then
                    GSCManager.GoalObj(NewElementPos).Apply = True
                End If
            Next
        End With

        If (DoObjcts = True) Then
            FORMMDI.displayStatus("Loading Scenario -- Setting Scenario Junctions")
            StatusFill = "Setting Scenario Junctions"

            Dim ArrayIndex As Integer
            Dim ObjectID As Integer

            'Reset the scenario flags
            For I = 1 To NumScenarioJcts
                mvarScenarioJctDone(I) = NONE
            Next I

            MaxJctIndex = 0

            ' The first pass walks the parent's junctions. A matching scenario record that starts
            ' with DELETED yields an empty Status, so no object is made; any other match is merged
            ' with the parent string by BuildJctScenarioData; no match uses the parent string
            ' unchanged. Example: with parents 1, 2 and 3, parent 2's record DELETED and one
            ' scenario-only record, this pass makes junctions 1 and 2 (from parents 1 and 3) and
            ' the second pass makes junction 3.
            For I = 1 To ScenarioMgr.NumParentJcts
                ScenarioMgr.GetParentJctInfo(I, ScenarioID, ParentData)

                'see what scenario array matches, if any
                ArrayIndex = FindScenarioArrayIndex(1, ScenarioID, NONE)
                If (ArrayIndex > 0) Then
                    Status = mvarScenarioJctData(ArrayIndex)
                    If (Left$(Status, 7) = "DELETED") Then
                        Status = ""
                    Else
                        Status = ScenarioMgr.BuildJctScenarioData(1, ParentData, Status, "")
                    End If
                    mvarScenarioJctDone(ArrayIndex) = YES
                Else
                    Status = ParentData
                End If

                If (Len(Status) > 0) Then
                    ' Indices are packed from 1 with no gaps, so after both passes MaxJctIndex
                    ' equals the number of junctions created.
                    MaxJctIndex = MaxJctIndex + 1
                    FORMMDI.displayStatus("Reading Junction Data --" & Str(MaxJctIndex))
                    StatusFill = "Reading Junction Data --"
                    CreateJctObject(Status, MaxJctIndex, ObjectID, False, mResult)
                    ' A nonzero mResult after CreateJctObject abandons the rest of the load and
                    ' returns "Reading Junction Data --".
                    If (mResult <> 0) Then GoTo Skip
                    JctObj(MaxJctIndex).ParseData(Status, False, appNumbers.appNumberCurrent, 0.0!, -1)
                    Call LoadAndSetupJctIcon(MaxJctIndex, FORMWorkspace.DiagramWS, False, NONE)
                    JctObj(MaxJctIndex).UpdateJctLabel(True)
                End If
            Next I

            ' The second pass adds the scenario's records that no parent matched; they take
            ' indices after the parent-derived junctions.
            For I = 1 To NumScenarioJcts
                If (mvarScenarioJctDone(I) = NONE) Then
                    MaxJctIndex = MaxJctIndex + 1
                    FORMMDI.displayStatus("Reading Junction Data --" & Str(MaxJctIndex))
                    StatusFill = "Reading Junction Data --"
                    Status = mvarScenarioJctData(I)
                    CreateJctObject(Status, MaxJctIndex, ObjectID, False, mResult)
                    If (mResult <> 0) Then GoTo Skip
                    JctObj(MaxJctIndex).ParseData(Status, False, appNumbers.appNumberCurrent, 0.0!, -1)
                    Call LoadAndSetupJctIcon(MaxJctIndex, FORMWorkspace.DiagramWS, False, NONE)
                    JctObj(MaxJctIndex).UpdateJctLabel(True)
                End If
            Next I

            FORMMDI.displayStatus("Loading Scenario -- Setting Scenario Pipes")
            StatusFill = "Setting Scenario Pipes"
            'Reset the scenario flags
            For I = 1 To NumScenarioPipes
                mvarScenarioPipeDone(I) = NONE
            Next I

            MaxPipeIndex = 0

            'handles the changes, deletions and stale copies
            For I = 1 To ScenarioMgr.NumParentPipes
                ScenarioMgr.GetParentPipeInfo(I, ScenarioID, ParentData)

                'see what scenario array matches, if any
                ArrayIndex = FindScenarioArrayIndex(2, ScenarioID, NONE)
                ' Same merge rules as for junctions, using kind 2 in FindScenarioArrayIndex and
                ' BuildPipeScenarioData for the merge.
                If (ArrayIndex > 0) Then
                    Status = mvarScenarioPipeData(ArrayIndex)
                    If (Left$(Status, 7) = "DELETED") Then
                        Status = ""
                    Else
                        Status = ScenarioMgr.BuildPipeScenarioData(1, ParentData, Status, "", False, appNumbers.appNumberCurrent, 0.0!)
                    End If
                    mvarScenarioPipeDone(ArrayIndex) = YES
                Else
                    Status = ParentData
                End If

                If (Len(Status) > 0) Then

                    MaxPipeIndex = MaxPipeIndex + 1
                    FORMMDI.displayStatus("Reading Pipe Data --" & Str(MaxPipeIndex))
                    StatusFill = "Reading Pipe Data --"
                    ' PipeObj grows by one slot per pipe with ReDim Preserve, keeping the pipes
                    ' already built; index 0 stays unused.
                    ReDim Preserve PipeObj(MaxPipeIndex)

                    PipeObj(MaxPipeIndex) = New CPipe()
                    With PipeObj(MaxPipeIndex)
                        .PipeIndex = MaxPipeIndex
                        .ScenarioName = ScenarioMgr.CurrentPathName
                        .ParseData(Status, appNumbers.appNumberCurrent, 0.0!)
                        'add the icon
                        FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
                        .Selected = False
                        FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, .GoPipe)
                        .GoPipe.AFTSnapToGrid(FORMWorkspace.DiagramWS)
                        'save the icon owningobject under the pipe created
                        .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                        WORKMOD.SetupObjectLabel(.GoPipe)
                        .GoPipe.SetPipeProperties(FORMWorkspace.DiagramWS)
                    End With
                End If
            Next I

            ' Scenario-only pipes are parsed straight from their stored string, with no parent
            ' merge.
            For I = 1 To NumScenarioPipes
                If (mvarScenarioPipeDone(I) = NONE) Then

                    MaxPipeIndex = MaxPipeIndex + 1
                    FORMMDI.displayStatus("Reading Pipe Data --" & Str(MaxPipeIndex))
                    StatusFill = "Reading Pipe Data --"
                    ReDim Preserve PipeObj(MaxPipeIndex)

                    PipeObj(MaxPipeIndex) = New CPipe()
                    With PipeObj(MaxPipeIndex)
                        .PipeIndex = MaxPipeIndex
                        .ScenarioName = ScenarioMgr.CurrentPathName
                        .ParseData(mvarScenarioPipeData(I), appNumbers.appNumberCurrent, 0.0!)
                        'add the icon
                        FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
                        .Selected = False
                        FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, .GoPipe)
                        .GoPipe.AFTSnapToGrid(FORMWorkspace.DiagramWS)
                        'save the icon owningobject under the pipe created
                        .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                        WORKMOD.SetupObjectLabel(.GoPipe)
                        .GoPipe.SetPipeProperties(FORMWorkspace.DiagramWS)
                    End With
                End If
            Next I

            Dim tempjct As CJctCommon
            Dim jcttype As Integer
            For I = 1 To MaxJctIndex
                tempjct = JctObj(I)
                jcttype = tempjct.JctType
                ' When XTSEnabled is False, type 2 junctions with a non-zero tank type are reset
                ' to tank type 0 with KnownParametersInitially 0; when XTS is enabled, they keep
                ' their stored tank type.
                If (jcttype = 2 AndAlso ((Not XTSEnabled) And (Not tempjct.JTank.TankType = 0))) Then
                    tempjct.JTank.TankType = 0
                    tempjct.JTank.KnownParametersInitially = 0
                End If
                tempjct = Nothing
            Next


            ' Runs once per junction, after both junction passes and both pipe passes have
            ' finished.
            For I = 1 To MaxJctIndex
                JctObj(I).ConvertReduceBaseArea()
            Next I

            FORMMDI.displayStatus("Loading Scenario -- Checking Pipe Material")
            StatusFill = "Checking Pipe Material"
            ' Cancel conventions differ: CheckForUserPipeMaterials and CheckProjectFluids cancel
            ' only on -1, while CheckCustomJctDBData and CheckCustomFittingsLosses treat any
            ' non-zero result as a cancel. Each cancel jumps to Skip with StatusFill set to the
            ' cancel text.
            mResult = Solver3.CheckForUserPipeMaterials()
            If (mResult = -1) Then
                FORMMDI.displayStatus("User cancelled scenario loading.")
                StatusFill = "User cancelled scenario loading."
                GoTo Skip
            End If

            FORMMDI.displayStatus("Loading Scenario -- Checking Custom Junctions")
            StatusFill = "Checking Custom Junctions"
            mResult = CheckCustomJctDBData()
            If (mResult = 0) Then
            Else
                FORMMDI.displayStatus("User cancelled scenario loading.")
                StatusFill = "User cancelled scenario loading."
                GoTo Skip
            End If

            FORMMDI.displayStatus("Loading Scenario -- Checking Custom Fittings & Losses")
            StatusFill = "Checking Custom Fittings & Losses"
            mResult = CheckCustomFittingsLosses()
            If (mResult = 0) Then
            Else
                FORMMDI.displayStatus("User cancelled scenario loading.")
                StatusFill = "User cancelled scenario loading."
                GoTo Skip
            End If


            FORMMDI.displayStatus("Loading Scenario -- Checking Database Fluids")
            StatusFill = "Checking Database Fluids"
            mResult = CheckProjectFluids()
            If (mResult = -1) Then
                FORMMDI.displayStatus("User cancelled scenario loading.")
                StatusFill = "User cancelled scenario loading."
                GoTo Skip
            End If


        End If
        'end of do objects section

        Select Case SystemData.AltLossFactorMethod
            ' With no alternate method, both 3K and equivalent-length data are cleared; with 3K
            ' only equivalent-length data is cleared; the equivalent-length method and any other
            ' value clear nothing.
            Case alternateLossMethodEnum.alternateLossMethodNone
                Clear_Darby3K_From_Scenario()
                Clear_EquivLength_From_Scenario()
            Case alternateLossMethodEnum.alternateLossMethod3K
                Clear_EquivLength_From_Scenario()
            Case alternateLossMethodEnum.alternateLossMethodEquivLength
            Case Else

        End Select

        CompareVRParamToOutput()

        ClearAllSavedSelectedItems()
        If (APSEnabled Or ANSEnabled) Then
            FORMSizingPanel.ReloadSelectedSizingPanel()
        End If

        ' These index refreshes run after the element arrays were renumbered from 1 in the passes
        ' above.
        GSCManager.SetObjectIndices()
        GSCManager.SetGSCStatus()

        'reset the groups in the various places for this scenario
        ResetGroupManagerToScenario(WkspGroups, True)
        WkspGroups.SetObjectIndices()
        ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

        'Set up the status of the workspace
        FORMWorkspace.SetLastWorkspaceViewParameters(ScenarioLastWorkspaceXValue, ScenarioLastWorkspaceYValue, ScenarioLastZoom)

        'load any annotations..talk about magic numbers!
        Dim j1 As Integer
        For j1 = 1 To AnnotationMgr.NumAnnotations
            ' Only annotations that report membership for this FullPath are added, the connector
            ' line before the annotation itself; SetZorders then runs once after all are added.
            If (AnnotationMgr(j1).IsInScenario(1, FullPath)) Then
                FORMWorkspace.DiagramWS.Document.Add(AnnotationMgr(j1).GoAnnotation.Line)
                FORMWorkspace.DiagramWS.Document.Add(AnnotationMgr(j1).GoAnnotation)
            End If
        Next

        AnnotationMgr.SetZorders()

        'reset the currents
        Status = ""
        ' Reached only when no stage jumped to Skip; a cancelled or failed load returns without
        ' this redraw, undo reset or label update.
        Call FORMWorkspace.DiagramWS.EndUpdate()
        Call FORMWorkspace.DiagramWS.Invalidate()
        ' Aborting the open undo transaction and then clearing the history means the objects just
        ' added cannot be undone.
        FORMWorkspace.DiagramWS.Document.UndoManager.AbortTransaction()
        FORMWorkspace.DiagramWS.Document.UndoManager.Clear()
        Call UpdateWorkspaceLabels(NONE)
        GoTo SkipObjects2

Skip:
        ' Skip sets the return value to the last stage text; SkipObjects2 is the common exit for
        ' both paths.
        Status = StatusFill

SkipObjects2:
        LoadScenario = Status

    End Function

    Public Sub SetDBConnectsSameAsParent(ByRef CopyLevel As Integer)

        ' With EXE_Mode set, a runtime error moves on to the next statement rather than stopping
        ' the copy.
        If (EXE_Mode) Then On Error Resume Next


        Dim I As Integer
        Dim Status As String
        ' Only a CopyLevel of 0 or 1 copies connections; any other value leaves the scenario's
        ' connections unchanged.
        If ((CopyLevel = 1) Or (CopyLevel = 0)) Then

            'set the number of db connects the same
            mvarNumScenarioDBConnects = mvarNumParentDBConnects
            'now get info
            ReDim ScenarioDBObjs(mvarNumScenarioDBConnects)
            For I = 1 To mvarNumScenarioDBConnects
                ' Each parent object is serialized with BuildDBString and parsed into a new
                ' CDatabaseObject, so the scenario holds separate objects from the parent; index 0
                ' is unused, and SetUpDBConnections(True) runs once all are built.
                Status = mvarParentDBObjs(I).BuildDBString()
                ScenarioDBObjs(I) = New CDatabaseObject()
                ScenarioDBObjs(I).ParseDBInfo(Status, "")
            Next I
            SetUpDBConnections(True)

        End If

    End Sub
    Sub LoadScenarioIntoList(ByRef LocalList As AFTListBox, ByRef FillStyle As Integer)

        If (EXE_Mode) Then On Error Resume Next

        Dim I As Integer

        'if the fill style is by path (i.e., FullPath) use the full path, otherwise use the name
        With LocalList
            ' FillStyle 0 shows the full path and any other value shows the name; in both cases
            ' the item value is the manager index for FullPath.
            If (FillStyle = 0) Then
                .AFTListAdd(FullPath, ScenarioMgr.GetScenarioIndex(FullPath))
            Else
                .AFTListAdd(Name, ScenarioMgr.GetScenarioIndex(FullPath))
            End If
        End With
        ' Depth-first pre-order: each child whose Parent equals this FullPath adds itself and then
        ' its own children, so a parent A with child B and grandchild C lists A, B, C. Each level
        ' scans all NumScenarios entries to find its children.
        For I = 1 To ScenarioMgr.NumScenarios
            If (ScenarioMgr.Scenario(I).Parent = FullPath) Then ScenarioMgr.Scenario(I).LoadScenarioIntoList(LocalList, FillStyle)
        Next I

    End Sub
    ''' <summary>
    ''' Same as the AFTListBox overload, for a checked list box.
    ''' </summary>
    Sub LoadScenarioIntoList(ByRef LocalList As AFTCheckedListBox, ByRef FillStyle As Integer)

        If (EXE_Mode) Then On Error Resume Next

        Dim I As Integer

        'if the fill style is by path (i.e., FullPath) use the full path, otherwise use the name
        With LocalList
            If (FillStyle = 0) Then
                .AFTListAdd(FullPath, ScenarioMgr.GetScenarioIndex(FullPath))
            Else
                .AFTListAdd(Name, ScenarioMgr.GetScenarioIndex(FullPath))
            End If
        End With
        ' Recurses through the checked-list overload, giving the same pre-order as the plain list
        ' version.
        For I = 1 To ScenarioMgr.NumScenarios
            If (ScenarioMgr.Scenario(I).Parent = FullPath) Then ScenarioMgr.Scenario(I).LoadScenarioIntoList(LocalList, FillStyle)
        Next I

    End Sub

End Class
