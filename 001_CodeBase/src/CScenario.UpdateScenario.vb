' Saves the workspace's global state into this scenario, one section at a time. Most sections copy
' a global object into the matching scenario field, then call the matching UpdateCurrentScenario
' method with False. The junction-delta array and the lists of applied fluid groups, GSC variables
' and GSC goals are cleared and rebuilt from the current globals. When DoObjcts is True, the
' junction and pipe lists are rebuilt from the live workspace objects, merged with the parent
' scenario's entries through ScenarioMgr. Parent entries that match no workspace object are then
' appended with a DELETED prefix.
Partial Friend Class CScenario

    ''' <summary>
    ''' Copies the workspace globals into this scenario. With DoObjcts False only the settings are
    ''' saved, and the junction and pipe arrays keep their old contents. With UpdateStatus False the
    ''' steps are not shown in the status bar.
    ''' </summary>
    Public Sub UpdateScenario(Optional ByRef DoObjcts As Boolean = True, Optional ByVal UpdateStatus As Boolean = True)
        'Rewrite the information about this scenario
        If EXE_Mode Then On Error Resume Next
        ' Any open transient output file is closed before the snapshot is taken.
        If TransOutFile IsNot Nothing Then
            TransOutFile.CloseFile(False)
        End If

        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Solution Control")
        ' Copies entries 0 through 8 of FORMMDI's default indexed member, so the checklist needs
        ' at least nine slots.
        For i As Integer = 0 To 8
            ScenarioChecklist(i) = CInt(FORMMDI(i))
        Next i
        ScenarioAnalysisType = CType(FORMMDI.AnalysisType, Integer)
        ScenarioGscAccess = CType(FORMMDI.gscAccess, Integer)
        ScenarioSizingDesignType = CType(FORMMDI.APS_ANS_SizingMode, Integer)
        ScenarioSSLModel = CType(FORMMDI.SlurryModulesAccess, Integer)
        ScenarioCostCalcMode = CType(FORMMDI.costcalcMode, Integer)

        ' The diagram's scroll position and zoom scale are stored with the scenario.
        Me.ScenarioLastWorkspaceXValue = FORMWorkspace.DiagramWS.DocPosition.X
        Me.ScenarioLastWorkspaceYValue = FORMWorkspace.DiagramWS.DocPosition.Y
        Me.ScenarioLastZoom = FORMWorkspace.DiagramWS.DocScale
        ' When no background picture exists, an empty path is stored rather than keeping the old
        ' one.
        If FORMWorkspace.BackgroundPictureExists Then
            Me.ScenarioBackgroundPicturePath = FORMWorkspace.BackgroundPicturePath
        Else
            Me.ScenarioBackgroundPicturePath = ""
        End If
        mvarScenarioOutputFileName = OutputFileName
        mvarScenarioSolutionCtrl = SolutionData

        Me.UpdateCurrentScenarioSettings(False)

        ' Unlike the other sections, transient control is assigned directly rather than copied
        ' with CopyMeFrom.
        ScenarioTransientControlData = TransientControl
        Me.UpdateCurrentScenarioTransientControl(False)

        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Fluid Data")

        ScenarioSysProps.CopyMeFrom(SystemData)
        ' The list is emptied first, so only groups whose Apply flag is set now, over indices 1 to
        ' NumGroups, remain afterwards.
        ScenarioFluidGroupApplied.ClearAllElements()
        With WkspGroups
            For GI As Integer = 1 To .NumGroups
                If .Group(GI).Apply Then
                    ScenarioFluidGroupApplied.AddElement(.Group(GI).GroupName, -1)
                End If
            Next GI
        End With
        Me.UpdateCurrentScenarioSysProps(False)


        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Output Control")
        ScenarioOutputData.CopyMeFrom(OutputData)

        ' Indices 1 to N are used and slot 0 is left empty; for example, 3 deltas give ReDim(3)
        ' and fill slots 1 to 3. With no deltas the array still gets slots 0 to 5, while the count
        ' stays 0.
        Me.NumScenarioJctDeltas = NumJctDeltas
        If Me.NumScenarioJctDeltas > 0 Then
            ReDim Me.ScenarioJctDeltas(Me.NumScenarioJctDeltas)
        Else

            ReDim Me.ScenarioJctDeltas(5)
        End If

        For j As Integer = 1 To NumJctDeltas

            Me.ScenarioJctDeltas(j) = JctDeltas(j)

        Next j

        Me.UpdateCurrentScenarioOutputData(False)

        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Visual Report Control")
        ScenarioVRData.CopyMeFrom(VisualOutput)
        Me.UpdateCurrentScenarioVRControl(False)


        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Sizing Control")
        ScenarioOptCtrl.CopyMeFrom(OptimizationData)
        Me.UpdateCurrentScenarioOptCtrl(False)

        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Cost Settings")
        ScenarioCostSettings.CopyMeFrom(CostSettings)
        Me.UpdateCurrentScenarioCostSettings(False)


        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- GSC Control")
        ScenarioGSCCtrl.CopyMeFrom(GSCData)
        ' Variables and goals are each cleared, then refilled by ID with only the entries whose
        ' Apply flag is set.
        ScenarioGSCVariables.ClearAllElements()
        With GSCManager
            For VI As Integer = 1 To .NumVariables
                If .VariableObj(VI).Apply Then
                    ScenarioGSCVariables.AddElement(.VariableObj(VI).VariableID, -1)
                End If
            Next VI
        End With
        ScenarioGSCGoals.ClearAllElements()
        With GSCManager
            For GI As Integer = 1 To .NumGoals
                If .GoalObj(GI).Apply Then
                    ScenarioGSCGoals.AddElement(.GoalObj(GI).GoalID, -1)
                End If
            Next GI
        End With
        Me.UpdateCurrentScenarioGSCCtrl(False)

        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Connected Databases")
        Me.UpdateCurrentScenarioDBConnections(False)

        If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Groups")
        Me.UpdateCurrentScenarioGroups(False)

        If DoObjcts Then

            Dim FluidTag As Integer, PipeTag As Integer
            Dim TagString As String
            Dim NewString As String, StartPoint As Integer, EndPoint As Integer

            ' Deleted tags, unused GSC tags and deleted group members are cleared before the
            ' object lists are rebuilt.
            JctTagRegister.CleanUpDeletedTags(False)
            PipeTagRegister.CleanUpDeletedTags(False)
            GSCManager.ClearAllUnusedTags()
            WkspGroups.ClearDeletedObjs()

            If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Junctions")
            JctTagRegister.CleanUpDeletedTags(False)
            ' Resetting the count means the first ReDim Preserve below shrinks the arrays, so
            ' earlier entries are dropped rather than kept.
            Me.NumScenarioJcts = 0 ' reset count of junctions 
            Me.NumScenarioJctsTotal = 0 ' Reset Count Scenario 

            ' Slot 0 is unused. UpdateScenarioJct receives this table, and any parent junction
            ' still False after the loop is treated as missing from the workspace.
            Dim MatchedJctTable(ScenarioMgr.NumParentJcts) As Boolean ' Track Scenario Junctions not part of Workspace
            For J As Integer = 1 To MaxJctIndex
                Me.UpdateScenarioJct(J, MatchedJctTable, True)
            Next J
            For J As Integer = 1 To ScenarioMgr.NumParentJcts
                If MatchedJctTable(J) = False Then ' This Scenario Junction was not found in the workspace, add as DELETED
                    ScenarioMgr.GetParentJctInfo(J, FluidTag, TagString)

                    ' Worked trace with TagString "a,b,c,d,e,f": the first two searches leave
                    ' StartPoint at 5, giving "DELETED,a,b,". The next two leave EndPoint at 9,
                    ' the search for the closing comma gives 9, and Mid takes "e", so the result
                    ' is "DELETED,a,b,e". The fifth field must be followed by a comma.
                    StartPoint = InStr(TagString, ",") + 1
                    StartPoint = InStr(StartPoint, TagString, ",") + 1
                    NewString = "DELETED," + Left(TagString, StartPoint - 1) ' save tag, set deleted
                    StartPoint = InStr(StartPoint, TagString, ",") + 1
                    StartPoint = InStr(StartPoint, TagString, ",") + 1
                    EndPoint = StartPoint
                    StartPoint = InStr(StartPoint, TagString, ",") - 1
                    NewString = NewString + Mid$(TagString, EndPoint, StartPoint - EndPoint + 1)

                    ' Deleted entries go after the workspace junctions; the Done array is resized
                    ' but not set here.
                    Me.NumScenarioJcts = Me.NumScenarioJcts + 1 'bump up junction counter
                    ReDim Preserve _
                        Me.mvarScenarioJctTags(Me.NumScenarioJcts), _
                        Me.mvarScenarioJctData(Me.NumScenarioJcts), _
                        Me.mvarScenarioJctDone(Me.NumScenarioJcts)
                    Me.mvarScenarioJctTags(Me.NumScenarioJcts) = FluidTag
                    Me.mvarScenarioJctData(Me.NumScenarioJcts) = NewString
                End If
            Next J
            Array.Clear(MatchedJctTable, 0, MatchedJctTable.Length)

            If UpdateStatus Then FORMMDI.displayStatus("Updating Current Scenario -- Pipes")

            PipeTagRegister.CleanUpDeletedTags(False)
            Me.NumScenarioPipes = 0 ' Reset count pipes 
            Me.NumScenarioPipesTotal = 0 ' Reset Count Scenario 

            ' The table works the same way as the junction table, but here this loop marks matches
            ' itself.
            Dim MatchedPipeTable(ScenarioMgr.NumParentPipes) As Boolean ' Track Scenario Pipes not part of Workspace
            Dim JI As Integer, PI As Integer
            For PI = 1 To MaxPipeIndex
                ' End elevations are reset from the junctions before BuildData, so the data string
                ' carries the current values.
                PipeObj(PI).SetEndElevationsToJcts() ' Reset End Elevations as necessary
                NewString = PipeObj(PI).BuildData
                ' The argument 2 is passed the same way to GetObjTag, AddTagNameToList,
                ' FindParentArrayIndex and BuildPipeScenarioData.
                PipeTag = CInt(GetObjTag(2, NewString)) ' Get this item's tag
                Me.AddTagNameToList(2, PipeTag, PipeObj(PI).Name, 0)
                    ' Update name from this item
                JI = ScenarioMgr.FindParentArrayIndex(2, PipeTag)
                ' A positive index means the parent scenario has this pipe. Its stored data is
                ' merged into the workspace string, and the entry is marked as matched.
                If JI > 0 Then
                    ScenarioMgr.GetParentPipeInfo(JI, PipeTag, TagString)
                    ' Load pipe info into memory
                    NewString = ScenarioMgr.BuildPipeScenarioData(2, TagString, NewString, "", False, appNumbers.appNumberCurrent, 0)
                    ' Update Data String
                    MatchedPipeTable(JI) = True
                End If

                ' If the merge returns an empty string, the pipe is skipped, although its name was
                ' already added to the tag-name list.
                If Len(NewString) > 0 Then ' the item Exists
                    Me.NumScenarioPipes = Me.NumScenarioPipes + 1
                    ReDim Preserve _
                         Me.mvarScenarioPipeTags(Me.NumScenarioPipes), _
                         Me.mvarScenarioPipeData(Me.NumScenarioPipes), _
                         Me.mvarScenarioPipeDone(Me.NumScenarioPipes)
                    ' Increment Counter and Dimension Arrays

                    Me.mvarScenarioPipeTags(Me.NumScenarioPipes) = PipeTag
                    Me.mvarScenarioPipeData(Me.NumScenarioPipes) = NewString

                End If

            Next PI
            For J As Integer = 1 To ScenarioMgr.NumParentPipes
                If MatchedPipeTable(J) = False Then ' This Scenario Pipe was not found in the workspace, add as DELETED
                    ScenarioMgr.GetParentPipeInfo(J, PipeTag, TagString) ' Load pipe info into memory


                    ' Worked trace with TagString "7,x,y": StartPoint is 3 and EndPoint is 3, so
                    ' Left keeps "7,x" and the result is "DELETED,7,x". Only the first two fields
                    ' are kept, unlike the junction format.
                    StartPoint = InStr(TagString, ",") + 1
                    EndPoint = InStr(StartPoint, TagString, ",") - 1
                    NewString = "DELETED," + Left(TagString, EndPoint)

                    Me.NumScenarioPipes = Me.NumScenarioPipes + 1
                    ReDim Preserve _
                         Me.mvarScenarioPipeTags(Me.NumScenarioPipes), _
                         Me.mvarScenarioPipeData(Me.NumScenarioPipes), _
                         Me.mvarScenarioPipeDone(Me.NumScenarioPipes)
                    ' Increment Counter and Dimension Arrays

                    Me.mvarScenarioPipeTags(Me.NumScenarioPipes) = PipeTag
                    Me.mvarScenarioPipeData(Me.NumScenarioPipes) = NewString
                End If
            Next J
            Array.Clear(MatchedPipeTable, 0, MatchedPipeTable.Length)

            ' Losses are tidied only after both the junction and pipe lists have been rebuilt.
            Call AddLossMgr.UpdateUsedLosses() ' Cleanup existing Losses

        End If

        ' The status bar is left showing the scenario name, but only when UpdateStatus is True.
        If UpdateStatus Then FORMMDI.displayStatus(GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))


    End Sub


End Class
