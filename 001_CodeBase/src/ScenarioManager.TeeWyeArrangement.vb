Option Strict Off
Option Explicit On
Partial Friend Class ScenarioManager
    '---------------------------------------------------------------------------------------------------
    Private Function CheckTeeWyeOrientation(ByVal WasIsometric As Boolean) As Boolean
        '---------------------------------------------------------------------------------------------------
        'Check if Tee/Wye's auto-arrangement set to Auto and orientation properly set.  If not set auto-arrangment to
        'User.  For some scenarios (up to 4.1.0), we did not properly set the orientation of the pipes.
        'In an ideal situation we would force the orientation anyway, but the orientation method is dependent on a couple of properties names
        'in some cases we would not be sure up to from version these properties names had the capability to change.
        Dim Message As String
        Dim dlgResult As DialogResult
        Dim IndexNum As Integer
        Dim LoopNum As Integer
        Dim ErrorFlag As Integer
        Dim JctTeeWyeList As New SortedList(Of Integer, Integer())

        CheckTeeWyeOrientation = False
        ' In isometric mode nothing is checked and False is returned.
        If WasIsometric Then
            ' not sure anything should be done here at this point
        ElseIf JctTeeWye Is Nothing Then
            ' the collection has not yet been initialized from an older scenario and this isn't a properly upgraded archive
            GoTo finish
        Else
            For IndexNum = 1 To GlobalDeclarations.MaxJctIndex
                ' Only type 7 junctions with auto arrangement and a LossType other than 2 are
                ' checked.
                If JctObj(IndexNum).JctType = 7 Then
                    If JctObj(IndexNum).JTeeWye.DiagramArrangementMode = TeeWye.arrangementMode.AutoArrange And JctObj(IndexNum).JTeeWye.LossType <> 2 Then
                        'we only want to change the orientation if the arrangement type is set to auto
                        'this method only works for non 3D mode
                        'don't change junctions with part list loss types. we'll leave those alone
                        Dim jctPipegroup(3) As Integer
                        For LoopNum = 1 To 3
                            jctPipegroup(LoopNum) = JctObj(IndexNum).PipeNumber(LoopNum)
                        Next LoopNum
                        ErrorFlag = 0
                        Call DetermineAutoArrangement(IndexNum, jctPipegroup, ErrorFlag)
                        ' DetermineAutoArrangement sets ErrorFlag to 1 only after writing a full
                        ' order, so a nonzero flag here means the order is known. The junction is
                        ' listed only if that order differs from its current one, with signs kept
                        ' in the comparison.
                        If ErrorFlag <> 0 Then
                            'if determining is not possible then the selected orientation for the junction pipes cant be changed in any case.
                            For LoopNum = 1 To 3
                                If JctObj(IndexNum).PipeNumber(LoopNum) <> jctPipegroup(LoopNum) Then
                                    JctTeeWyeList.Add(IndexNum, jctPipegroup)
                                    Exit For
                                End If
                            Next LoopNum
                        Else
                            ' Zeros mark a junction whose order could not be found. On Yes it is
                            ' switched to user arrangement instead of being reordered.
                            jctPipegroup(1) = 0
                            jctPipegroup(2) = 0
                            jctPipegroup(3) = 0
                            JctTeeWyeList.Add(IndexNum, jctPipegroup)
                        End If
                    End If
                End If
            Next IndexNum

            If JctTeeWyeList.Count Then
                Dim appNumber As appNumbers

                appNumber = GetAppNumber("")
                Message = GetAppNameFromNumber(appNumber) & " has detected that one or more Tee/Wye junctions in this model have an Auto arrangement selected, but the current orientation for these junctions is outdated or incorrect."
                Message = Message & ControlChars.NewLine & ControlChars.NewLine & "Would you like to update all Tee/Wye junctions? If you select NO, the loss factors for these junctions may be in error and their orientation type will be set to user arranged."

                dlgResult = ShowMessage(Message, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, HelpSource.HelpEnum.CurrentHelpID, MessageBoxDefaultButton.Button1, Nothing)

                If dlgResult = DialogResult.Yes Then
                    Dim jctPipegroup(3) As Integer
                    For LoopNum = 0 To JctTeeWyeList.Count - 1
                        IndexNum = JctTeeWyeList.Keys(LoopNum)
                        jctPipegroup = JctTeeWyeList.Values(LoopNum)
                        ' A zero entry marks an undetermined order. That junction is switched to
                        ' user arrangement even on Yes.
                        If jctPipegroup(1) = 0 Or jctPipegroup(2) = 0 Or jctPipegroup(3) = 0 Then
                            JctObj(IndexNum).JTeeWye.DiagramArrangementMode = TeeWye.arrangementMode.UserArrange
                        Else
                            JctObj(IndexNum).JTeeWye.SetPipeOrder(JctObj(IndexNum), jctPipegroup(1), jctPipegroup(2), jctPipegroup(3))
                        End If
                    Next LoopNum
                    ' True only when the user accepted the update.
                    CheckTeeWyeOrientation = True
                ElseIf dlgResult = DialogResult.No Then
                    ' On No, every listed junction is switched to user arrangement, including
                    ' those with a known order.
                    For LoopNum = 0 To JctTeeWyeList.Count - 1
                        IndexNum = JctTeeWyeList.Keys(LoopNum)
                        JctObj(IndexNum).JTeeWye.DiagramArrangementMode = (TeeWye.arrangementMode.UserArrange)
                    Next LoopNum
                End If
            End If
        End If
finish:

    End Function
    '---------------------------------------------------------------------------------------------------
    Private Sub DetermineAutoArrangement(ByVal jctIndex As Integer, ByRef ExpectedPipeOrder() As Integer, ByRef ErrorFlag As Integer)
        '---------------------------------------------------------------------------------------------------
        'This procedure finds the proper order (pipe 1, pipe 2 stem and branch) of the pipes for the Tee/Wye junction assuming it is in a auto arrange mode.
        'if the orientation is already correct function returns error=1 and the original orientation in the ExpectedPipeOrders sorted list(jctIndex, pipe order array)
        'if it is not possible to determine the precise orientation it returns an error flag (error=0) expectedPipeOrder Array is not used
        'order does not change in that case.
        '---------------------------------------------------------------------------------------------------
        Dim currentAngleWithPipeTags As String
        Dim currentaAngleSortedList As New SortedList(Of Integer, Integer)
        Dim decomposedAngleString() As String
        Dim VertPipesEast As List(Of Integer)
        Dim VertPipesWest As List(Of Integer)
        Dim HorzPipesNorth As List(Of Integer)
        Dim HorzPipesSouth As List(Of Integer)
        Dim VertPipesEastDirect As Integer
        Dim VertPipesWestDirect As Integer
        Dim HorzPipesNorthDirect As Integer
        Dim HorzPipesSouthDirect As Integer
        Dim CurrentJctPipes(3) As Integer
        Dim CurrentPipeCount As Integer
        Dim PipeNum As Integer
        Dim PipeAngle As Integer
        Dim LoopNum As Integer
        Dim IndexJ As Integer

        'angle 1 represents the angle between the branch and the stem from the stem side.  angle 2 represents the angle between the branch
        'and stem from the branch size. Sum of both angles should always equal 180.

        currentAngleWithPipeTags = JctObj(jctIndex).GoJunction.AFTPipeAnglesStringWithPipeTags()
        decomposedAngleString = currentAngleWithPipeTags.Split(CChar(":"))
        For LoopNum = 1 To decomposedAngleString.Length - 1
            'get the second set of pipe numbers and their angles from the link so we'll know what the stem and branch is based
            'on the angle string.
            currentaAngleSortedList.Add(CInt(decomposedAngleString(LoopNum).Split(CChar(";"))(0)), CInt(decomposedAngleString(LoopNum).Split(CChar(";"))(1)))
        Next LoopNum
        ' Returning here leaves ErrorFlag and ExpectedPipeOrder as the caller set them.
        If currentaAngleSortedList.Count <> 3 Then
            'shouldn't be possible for a tee wye with more or less than 3 connections
            Exit Sub
        End If

        VertPipesEast = New List(Of Integer)
        VertPipesWest = New List(Of Integer)
        HorzPipesNorth = New List(Of Integer)
        HorzPipesSouth = New List(Of Integer)

        ' -1 means no pipe lies exactly on that diagonal. The tests below look for values above 0.
        VertPipesEastDirect = -1
        VertPipesWestDirect = -1
        HorzPipesNorthDirect = -1
        HorzPipesSouthDirect = -1

        Try
            ' CurrentJctPipes(1 to 3) is filled in tag order with the junction's signed pipe
            ' numbers, matched by absolute value.
            CurrentPipeCount = 1
            For Each PipeNum In currentaAngleSortedList.Keys
                PipeAngle = currentaAngleSortedList(PipeNum)
                For LoopNum = 1 To 3
                    If Math.Abs(JctObj(jctIndex).PipeNumber(LoopNum)) = PipeNum Then
                        ' for error comparison purposes
                        CurrentJctPipes(CurrentPipeCount) = JctObj(jctIndex).PipeNumber(LoopNum)
                        CurrentPipeCount = CurrentPipeCount + 1
                        Exit For
                    End If
                Next LoopNum
                ' And binds tighter than Or, so this reads as (0 up to 45) or above 315. Exactly
                ' 45, 135, 225 and 315 fall in no range and are handled as diagonals below.
                ' Negative angles, or 360 and above, land in no group and make the total check
                ' fail.
                If PipeAngle >= 0 And PipeAngle < 45 Or PipeAngle > 315 Then
                    VertPipesEast.Add(PipeNum)
                ElseIf PipeAngle > 45 And PipeAngle < 135 Then
                    HorzPipesNorth.Add(PipeNum)
                ElseIf PipeAngle > 135 And PipeAngle < 225 Then
                    VertPipesWest.Add(PipeNum)
                ElseIf PipeAngle > 225 And PipeAngle < 315 Then
                    HorzPipesSouth.Add(PipeNum)
                End If

                If PipeAngle = 45 Then
                    VertPipesEastDirect = PipeNum
                ElseIf PipeAngle = 135 Then
                    VertPipesWestDirect = PipeNum
                ElseIf PipeAngle = 225 Then
                    HorzPipesNorthDirect = PipeNum
                ElseIf PipeAngle = 315 Then
                    HorzPipesSouthDirect = PipeNum
                End If
            Next PipeNum

            ' angles that are exactly on a pipe that is just below or just above 0,90,180,270...
            If VertPipesEastDirect > 0 And HorzPipesSouthDirect > 0 Then
                VertPipesEast.Add(VertPipesEastDirect)
                VertPipesEast.Add(HorzPipesSouthDirect)
            ElseIf VertPipesEastDirect > 0 And VertPipesWestDirect > 0 Then
                HorzPipesNorth.Add(VertPipesEastDirect)
                HorzPipesNorth.Add(VertPipesWestDirect)
            ElseIf VertPipesWestDirect > 0 And HorzPipesNorthDirect > 0 Then
                VertPipesWest.Add(VertPipesWestDirect)
                VertPipesWest.Add(HorzPipesNorthDirect)
            ElseIf HorzPipesNorthDirect > 0 And HorzPipesSouthDirect > 0 Then
                HorzPipesSouth.Add(HorzPipesNorthDirect)
                HorzPipesSouth.Add(HorzPipesSouthDirect)
            ElseIf VertPipesEastDirect > 0 Then
                VertPipesEast.Add(VertPipesEastDirect)
            ElseIf VertPipesWestDirect > 0 Then
                HorzPipesNorth.Add(VertPipesWestDirect)
            ElseIf HorzPipesNorthDirect > 0 Then
                VertPipesWest.Add(HorzPipesNorthDirect)
            ElseIf HorzPipesSouthDirect > 0 Then
                HorzPipesSouth.Add(HorzPipesSouthDirect)
            End If

            ' Entries 0 to 3 are East, North, West and South, so the direction numbers used below
            ' are 1 to 4 in that order.
            Dim groupLists() As Integer = {VertPipesEast.Count, HorzPipesNorth.Count, VertPipesWest.Count, HorzPipesSouth.Count}

            Dim TwoPipesInOneDirection As Boolean = False
            Dim TwoPipesInOneDirectionDirection As Integer = -1
            Dim ThreePipesInOneDirection As Boolean = False
            Dim TotalPipesInDirection As Integer = 0

            For LoopNum = 0 To groupLists.Length - 1
                If groupLists(LoopNum) = 2 Then
                    TwoPipesInOneDirection = True
                    TwoPipesInOneDirectionDirection = LoopNum + 1
                ElseIf groupLists(LoopNum) = 3 Then
                    ThreePipesInOneDirection = True
                End If
                TotalPipesInDirection = TotalPipesInDirection + groupLists(LoopNum)
            Next LoopNum

            ' A total other than 3 means a pipe fell outside every group, so no order is set.
            If TotalPipesInDirection <> 3 Then
                ThreePipesInOneDirection = True
            End If

            If ThreePipesInOneDirection Then
                Exit Sub
            End If

            ' Two pipes in one direction form the run (positions 1 and 2), and the pipe in the
            ' opposite group is the branch. If the third pipe sits in a side group instead,
            ' reading the empty opposite list throws, and the Catch leaves the order undetermined.
            If TwoPipesInOneDirection Then
                Select Case TwoPipesInOneDirectionDirection
                    Case 1
                        ' East straddles 0 degrees. If both are under 46, the smaller angle comes
                        ' first, e.g. 10 before 30. If both are over 314, the smaller comes first,
                        ' e.g. 320 before 350. If one is on each side, the one over 314 comes
                        ' first, e.g. 350 before 20, so the order follows the angle through 0.
                        If currentaAngleSortedList(VertPipesEast(0)) < 46 And currentaAngleSortedList(VertPipesEast(1)) < 46 Then
                            'special case for angles between 315 and 0
                            If currentaAngleSortedList(VertPipesEast(0)) < currentaAngleSortedList(VertPipesEast(1)) Then
                                ExpectedPipeOrder(1) = VertPipesEast(0)
                                ExpectedPipeOrder(2) = VertPipesEast(1)
                            Else
                                ExpectedPipeOrder(1) = VertPipesEast(1)
                                ExpectedPipeOrder(2) = VertPipesEast(0)
                            End If
                        ElseIf currentaAngleSortedList(VertPipesEast(0)) > 314 And currentaAngleSortedList(VertPipesEast(1)) > 314 Then
                            'special case for angles between 315 and 0
                            If currentaAngleSortedList(VertPipesEast(0)) < currentaAngleSortedList(VertPipesEast(1)) Then
                                ExpectedPipeOrder(1) = VertPipesEast(0)
                                ExpectedPipeOrder(2) = VertPipesEast(1)
                            Else
                                ExpectedPipeOrder(1) = VertPipesEast(1)
                                ExpectedPipeOrder(2) = VertPipesEast(0)
                            End If
                        Else
                            If currentaAngleSortedList(VertPipesEast(0)) > 314 Then
                                ExpectedPipeOrder(1) = VertPipesEast(0)
                                ExpectedPipeOrder(2) = VertPipesEast(1)
                            Else
                                ExpectedPipeOrder(1) = VertPipesEast(1)
                                ExpectedPipeOrder(2) = VertPipesEast(0)
                            End If
                        End If
                        ExpectedPipeOrder(3) = VertPipesWest(0)
                    Case 2
                        ' Smaller angle first, e.g. 60 before 120.
                        If currentaAngleSortedList(HorzPipesNorth(0)) < currentaAngleSortedList(HorzPipesNorth(1)) Then
                            ExpectedPipeOrder(1) = HorzPipesNorth(0)
                            ExpectedPipeOrder(2) = HorzPipesNorth(1)
                        Else
                            ExpectedPipeOrder(1) = HorzPipesNorth(1)
                            ExpectedPipeOrder(2) = HorzPipesNorth(0)
                        End If
                        ExpectedPipeOrder(3) = HorzPipesSouth(0)
                    Case 3
                        If currentaAngleSortedList(VertPipesWest(0)) < currentaAngleSortedList(VertPipesWest(1)) Then
                            ExpectedPipeOrder(1) = VertPipesWest(0)
                            ExpectedPipeOrder(2) = VertPipesWest(1)
                        Else
                            ExpectedPipeOrder(1) = VertPipesWest(1)
                            ExpectedPipeOrder(2) = VertPipesWest(0)
                        End If
                        ExpectedPipeOrder(3) = VertPipesEast(0)
                    Case 4
                        If currentaAngleSortedList(HorzPipesSouth(0)) < currentaAngleSortedList(HorzPipesSouth(1)) Then
                            ExpectedPipeOrder(1) = HorzPipesSouth(0)
                            ExpectedPipeOrder(2) = HorzPipesSouth(1)
                        Else
                            ExpectedPipeOrder(1) = HorzPipesSouth(1)
                            ExpectedPipeOrder(2) = HorzPipesSouth(0)
                        End If
                        ExpectedPipeOrder(3) = HorzPipesNorth(0)
                End Select
            Else
                'if non of the groupList or two pipes in one direction are false
                Dim ZeroPipesInOnedirection As Integer = -1
                Dim StemPipeNum As Integer
                For LoopNum = 0 To groupLists.Length - 1
                    If groupLists(LoopNum) = 0 Then
                        ZeroPipesInOnedirection = LoopNum + 1
                    End If
                Next LoopNum

                StemPipeNum = -1
                ' Only pipes whose downstream junction is this one can be the stem. The first one
                ' found is kept unless a later inflowing pipe lies on the run, which then replaces
                ' it.
                For LoopNum = 1 To 3
                    If PipeObj(JctObj(jctIndex).PipeIndex(LoopNum)).DownstreamJctIndex = jctIndex Then
                        ' we only want to determine the orientation for this pipe if it is flowing into this junction
                        If StemPipeNum > -1 Then
                            Select Case ZeroPipesInOnedirection
                                Case 1, 3
                                    If HorzPipesSouth(0) = PipeObj(JctObj(jctIndex).PipeIndex(LoopNum)).Number Or HorzPipesNorth(0) = PipeObj(JctObj(jctIndex).PipeIndex(LoopNum)).Number Then
                                        StemPipeNum = PipeObj(JctObj(jctIndex).PipeIndex(LoopNum)).Number
                                    End If
                                Case 2, 4
                                    If VertPipesEast(0) = PipeObj(JctObj(jctIndex).PipeIndex(LoopNum)).Number Or VertPipesWest(0) = PipeObj(JctObj(jctIndex).PipeIndex(LoopNum)).Number Then
                                        StemPipeNum = PipeObj(JctObj(jctIndex).PipeIndex(LoopNum)).Number
                                    End If
                            End Select
                        Else
                            StemPipeNum = PipeObj(JctObj(jctIndex).PipeIndex(LoopNum)).Number
                        End If
                    End If
                Next LoopNum

                ' With no inflowing pipe there is no stem, so the order stays undetermined.
                If StemPipeNum = -1 Then
                    Exit Sub
                End If

                ' Stem first, the other run pipe second, branch third. If the stem found is the
                ' branch pipe, the run uses a fixed order for that direction, e.g. South then
                ' North when East is empty.
                Select Case ZeroPipesInOnedirection
                    Case 1
                        If HorzPipesSouth(0) = StemPipeNum Then
                            ExpectedPipeOrder(1) = StemPipeNum
                            ExpectedPipeOrder(2) = HorzPipesNorth(0)
                        ElseIf HorzPipesNorth(0) = StemPipeNum Then
                            ExpectedPipeOrder(1) = StemPipeNum
                            ExpectedPipeOrder(2) = HorzPipesSouth(0)
                        Else
                            ExpectedPipeOrder(1) = HorzPipesSouth(0)
                            ExpectedPipeOrder(2) = HorzPipesNorth(0)
                        End If
                        ExpectedPipeOrder(3) = VertPipesWest(0)
                    Case 2
                        If VertPipesWest(0) = StemPipeNum Then
                            ExpectedPipeOrder(1) = StemPipeNum
                            ExpectedPipeOrder(2) = VertPipesEast(0)
                        ElseIf VertPipesEast(0) = StemPipeNum Then
                            ExpectedPipeOrder(1) = StemPipeNum
                            ExpectedPipeOrder(2) = VertPipesWest(0)
                        Else
                            ExpectedPipeOrder(1) = VertPipesEast(0)
                            ExpectedPipeOrder(2) = VertPipesWest(0)
                        End If

                        ExpectedPipeOrder(3) = HorzPipesSouth(0)
                    Case 3
                        If HorzPipesSouth(0) = StemPipeNum Then
                            ExpectedPipeOrder(1) = StemPipeNum
                            ExpectedPipeOrder(2) = HorzPipesNorth(0)
                        ElseIf HorzPipesNorth(0) = StemPipeNum Then
                            ExpectedPipeOrder(1) = StemPipeNum
                            ExpectedPipeOrder(2) = HorzPipesSouth(0)
                        Else
                            ExpectedPipeOrder(1) = HorzPipesNorth(0)
                            ExpectedPipeOrder(2) = HorzPipesSouth(0)
                        End If
                        ExpectedPipeOrder(3) = VertPipesEast(0)
                    Case 4
                        If VertPipesWest(0) = StemPipeNum Then
                            ExpectedPipeOrder(1) = StemPipeNum
                            ExpectedPipeOrder(2) = VertPipesEast(0)
                        ElseIf VertPipesEast(0) = StemPipeNum Then
                            ExpectedPipeOrder(1) = StemPipeNum
                            ExpectedPipeOrder(2) = VertPipesWest(0)
                        Else
                            ExpectedPipeOrder(1) = VertPipesWest(0)
                            ExpectedPipeOrder(2) = VertPipesEast(0)

                        End If
                        ExpectedPipeOrder(3) = HorzPipesNorth(0)
                End Select
            End If

            ' ExpectedPipeOrder holds unsigned tags from the angle string. This copies the sign
            ' from the junction's current PipeNumber entry, so the caller's element-by-element
            ' comparison and SetPipeOrder see signed values. For example, tag 12 becomes -12 if
            ' the junction stores -12.
            For LoopNum = 1 To 3
                For IndexJ = 1 To 3
                    If ExpectedPipeOrder(IndexJ) = Math.Abs(CurrentJctPipes(LoopNum)) Then
                        ExpectedPipeOrder(IndexJ) = CurrentJctPipes(LoopNum)
                        Exit For
                    End If
                Next IndexJ
            Next LoopNum

            ' Reached only after a complete order is written. Any exception above leaves the
            ' caller's flag unchanged, which the caller treats as undetermined even if
            ' ExpectedPipeOrder was partly overwritten.
            ErrorFlag = 1
        Catch ex As Exception
        End Try
    End Sub
    '---------------------------------------------------------------------------------------------------
    Friend Sub ClearAllButBaseScenario()
        '---------------------------------------------------------------------------------------------------
        'clears all unarchived scenarios from memory and resets count and current to 1 (the base case)
        '---------------------------------------------------------------------------------------------------
        Dim ScenarioNum As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Entry 1, the base case, is kept.
        For ScenarioNum = mvarNumScenarios To 2 Step -1
            mvarScenario(ScenarioNum) = Nothing
        Next ScenarioNum

        mvarNumScenarios = 1
        mvarCurrentPathName = mvarScenario(1).FullPath
        mvarCurrentNumber = 1
        InitialScenarioNum = 1
        ' Clear and reinitialize the scenario collections
        mvarScenarioNameIndexDictionary.Clear()
        ' The dictionaries are re-seeded with the base path, so it can still be looked up by name,
        ' and it gets an empty child list.
        mvarScenarioNameIndexDictionary.Add(mvarScenario(1).FullPath, 1)
        mvarScenarioHierarchyDictionary.Clear()
        mvarScenarioHierarchyDictionary.Add(mvarScenario(1).FullPath, New List(Of String))

    End Sub
End Class
