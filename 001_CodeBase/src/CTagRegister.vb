''' <summary>
''' Register of pipe tags (RegisterType 2) or junction tags (RegisterType 1) for all scenarios.
''' IsTagOKToUse and FindNextTag only hand out tags from 1 to 99999.
''' </summary>
Friend Class CTagRegister

    'This object contains all of the Pipe or Junction tags that are used in the "database". (For all scenarios.)
    Private mvarNumTagsUsed As Integer
    Private mvarTagNode() As CTagNode

    'This object also stores both the first and last (physical order in the array) items.
    Private mvarStartIndex As Integer 'First Item
    Private mvarEndIndex As Integer 'Last Item

    Public RegisterType As Integer

    'Will need a "TagNode" for each registered tag.
    'Node stores:
    '   - Tag Number (integer value)
    '   - List of Scenarios using it
    '   - NumScenarios
    '   - Pointers to next and previous in physically sorted list

    'When pipe/junction is committed to become deleted, then it will not be in the "current scenario".
    'Therefore it will not be returned during a search.

    Private mvarTagIndexMap(100000) As Integer

    Private mvarThereAreMarkedTags As Boolean

    Public Sub ClearTagIndexMap()
        Dim n As Integer

        For n = 1 To 99999
            mvarTagIndexMap(n) = 0
        Next n

    End Sub

    Sub dbgPrintTagIndexMap(Optional ByVal FileNum As Integer = -1, Optional ByRef AppendFile As Boolean = False)
        Dim n As Integer
        Dim outstr As String
        Dim CloseForMe As Boolean

        ' A FileNum of 0 opens TagIndexMap.txt here and closes it at the end. A positive number
        ' writes to a file the caller has open. The default of -1 runs the checks but writes
        ' nothing.
        If FileNum = 0 Then
            FileNum = FreeFile()
            If AppendFile = True Then
                FileOpen(FileNum, BuildFilePath("TagIndexMap.txt", 1, 0), OpenMode.Append)
            Else
                FileOpen(FileNum, BuildFilePath("TagIndexMap.txt", 1, 0), OpenMode.Output)
            End If
            CloseForMe = True
        End If

        If RegisterType = 2 Then
            outstr = "===== Pipe Tag/Index Map ====="
        Else
            outstr = "===== Junction Tag/Index Map ====="
        End If

        If FileNum > 0 Then PrintLine(FileNum, outstr)

        For n = 1 To 99999
            If mvarTagIndexMap(n) > 0 Then
                'Check to make sure that what the index map says it is, is correct.
                If RegisterType = 2 Then
                    If mvarTagIndexMap(n) > MaxPipeIndex Then
                        outstr = "Error, PipeIndex doesn't exist"
                    ElseIf PipeObj(mvarTagIndexMap(n)).Number = n Then
                        outstr = "OK"
                    Else
                        outstr = "Mismatch, PipeObj(n).Number = " & ToSTR(PipeObj(mvarTagIndexMap(n)).Number)
                    End If
                Else
                    If mvarTagIndexMap(n) > MaxJctIndex Then
                        outstr = "Error, JctIndex doesn't exist"
                    ElseIf JctObj(mvarTagIndexMap(n)).Number = n Then
                        outstr = "OK"
                    Else
                        outstr = "Mismatch, JctObj(n).Number = " & ToSTR(JctObj(mvarTagIndexMap(n)).Number)
                    End If
                End If
                outstr = "Tag: " & ToSTR(n) & " is index " & ToSTR(mvarTagIndexMap(n)) & ", " & outstr
                If FileNum > 0 Then PrintLine(FileNum, outstr)
            End If

        Next n

        If FileNum > 0 Then PrintLine(FileNum, "==============================")
        If CloseForMe = True Then FileClose(FileNum)

    End Sub

    Public Function GetObjIndexFromTag(ByRef TagNumber As Integer) As Integer
        'Function takes given Tag Number input and returns the array index of the pipe# or junction# object.
        '-------------------------------------------------------------------------
        If TagNumber > 0 And TagNumber <= 99999 Then
            Return (mvarTagIndexMap(TagNumber))
        ElseIf TagNumber = 100000 Then
            Return (mvarTagIndexMap(TagNumber))
        Else
            Return (0)
        End If

    End Function

    Sub dbgPrintTagsInCurrentScenario(Optional ByVal FileNum As Integer = -1)
        Dim n As Integer
        Dim cTNode As CTagNode
        Dim outstr As String
        Dim OKToContinue As Boolean
        Dim ObjIndex As Integer
        Dim Ltr As String
        Dim CloseForMe As Boolean

        ' When EXE_Mode is set, a failing statement is skipped and the next one runs, so the
        ' listing continues past bad entries.
        If EXE_Mode = True Then On Error Resume Next

        If FileNum = 0 Then
            FileNum = FreeFile()
            ' This overwrites TagIndexMap.txt, including anything dbgPrintTagIndexMap wrote there.
            FileOpen(FileNum, BuildFilePath("TagIndexMap.txt", 1, 0), OpenMode.Output)
            CloseForMe = True
        End If

        outstr = "===== Tag Index Map for: " & ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).FullPath & " ====="
        If FileNum > 0 Then PrintLine(FileNum, outstr)

        'Go through entire list of Tags used and look to see if it's in the current scenario.
        n = mvarStartIndex
        Do While n > 0
            cTNode = mvarTagNode(n)
            If cTNode.IsTagInCurrentScenario = True Then
                OKToContinue = True
                Select Case RegisterType
                    Case 2
                        Ltr = "P"
                        ObjIndex = PipeIndexFromTag(cTNode.TagNumber)
                        'Check to ensure validity of this object:
                        If ObjIndex <= 0 Or ObjIndex > MaxPipeIndex Then
                            OKToContinue = False
                        ElseIf PipeObj(ObjIndex).Number <> cTNode.TagNumber Then
                            OKToContinue = False
                        End If
                    Case 1
                        Ltr = "J"
                        ObjIndex = JctIndexFromTag(cTNode.TagNumber)
                        'Check to ensure validity of this object:
                        If ObjIndex <= 0 Or ObjIndex > MaxJctIndex Then
                            OKToContinue = False
                        ElseIf JctObj(ObjIndex).Number <> cTNode.TagNumber Then
                            OKToContinue = False
                        End If
                End Select
                outstr = Ltr & ToSTR(cTNode.TagNumber) & " index = " & ToSTR(ObjIndex)
                If OKToContinue = False Then
                    outstr = outstr & " INDEX ERROR"
                Else
                    outstr = outstr & " OK"
                End If
                If FileNum > 0 Then PrintLine(FileNum, outstr)
            End If
            cTNode = Nothing

            n = mvarTagNode(n).NextTagIndex
        Loop

        If CloseForMe = True Then FileClose(FileNum)

    End Sub

    'In case the scenario name changes, tags will have to be changed respectiveley.
    Public Sub DuplicateScenarioTags(ByRef OriginalPathScenario As String, ByRef NewPathScenario As String)
        Dim n As Integer

        If EXE_Mode = True Then On Error Resume Next

        ' Nodes are visited in physical order; the order does not matter here, since every node
        ' gets the same change.
        For n = 1 To mvarNumTagsUsed
            mvarTagNode(n).DuplicateScenarioTags(OriginalPathScenario, NewPathScenario)
        Next n

    End Sub

    Public Function GetTagRegIndex(ByRef TagNumber As Integer) As Integer
        Dim n As Integer

        If EXE_Mode = True Then On Error Resume Next

        If mvarNumTagsUsed > 0 And TagNumber <> 0 Then
            n = mvarStartIndex
            ' The walk stops at the end of the list (0) or at a link beyond the used count. The
            ' result is a physical index, or 0 when the tag is not found; tag 0 always gives 0.
            Do Until n > mvarNumTagsUsed Or n = 0
                If mvarTagNode(n).TagNumber = TagNumber Then
                    GetTagRegIndex = n
                    Exit Function
                End If
                n = mvarTagNode(n).NextTagIndex
            Loop
        End If

        GetTagRegIndex = 0

    End Function

    Public Function IsTagOKToUse(ByRef CheckTag As Integer) As Boolean
        'Function Determines if CheckTag is available for use.
        '--------------------------------------------------------------------------
        Dim Index As Integer

        If EXE_Mode = True Then On Error Resume Next

        If CheckTag < 1 Or CheckTag > 99999 Then
            IsTagOKToUse = False
            Exit Function
        End If

        'Get Index of tag in question.
        Index = GetTagRegIndex(CheckTag)

        If Index = 0 Then
            IsTagOKToUse = True
            Exit Function
        End If

        ' A tag that is only marked as deleted still counts as registered. The cleanup purges such
        ' tags for good, so this check can change the register. After that, a tag registered in
        ' any scenario is refused.
        Call CleanUpDeletedTags(True)

        Index = GetTagRegIndex(CheckTag)

        If Index = 0 Then
            IsTagOKToUse = True
            Exit Function
        End If

        IsTagOKToUse = False

    End Function

    Public Sub DeleteTag(ByRef TagNumber As Integer, ByRef ScenarioPathName As String, ByRef MarkOnly As Boolean)
        Dim Prev As Integer
        Dim Nxt As Integer
        Dim DelIndex As Integer

        If EXE_Mode = True Then On Error Resume Next

        DelIndex = GetTagRegIndex(TagNumber)

        If DelIndex = 0 Then Exit Sub

        ' Once the tag is found, its map entry is zeroed at the end of this routine. This happens
        ' even when the node stays because other scenarios still use it, and even when the tag is
        ' only marked.
        If MarkOnly = True Then
            mvarTagNode(DelIndex).SetAsDeleted(ScenarioPathName)
            ' The flag makes the next fast CleanUpDeletedTags walk the list instead of returning
            ' at once.
            mvarThereAreMarkedTags = True
        Else
            mvarTagNode(DelIndex).RemoveScenario(ScenarioPathName)
        End If

        If mvarTagNode(DelIndex).NumScenarios = 0 Then

            ' Unlinking comes before the move, so the last node's links can no longer point at
            ' DelIndex when they are repointed below.
            Prev = mvarTagNode(DelIndex).PreviousTagIndex
            Nxt = mvarTagNode(DelIndex).NextTagIndex

            If Prev > 0 Then
                mvarTagNode(Prev).NextTagIndex = Nxt
            ElseIf DelIndex = mvarStartIndex Then 'Prev = 0
                If Nxt > 0 Then
                    mvarStartIndex = Nxt
                Else
                    mvarStartIndex = 1
                End If
            End If

            If Nxt > 0 Then
                mvarTagNode(Nxt).PreviousTagIndex = Prev
            ElseIf DelIndex = mvarEndIndex Then
                If Prev > 0 Then
                    mvarEndIndex = Prev
                Else
                    mvarEndIndex = 0
                End If
            End If

            ' The array is kept compact. The last physical node moves into the freed slot, and its
            ' neighbours, plus the start or end index, are repointed to DelIndex. Any index a
            ' caller held for that last node is no longer valid after this.
            If DelIndex <> mvarNumTagsUsed Then 'Must move the last index node to the node being deleted. Change properties pointed to this node.
                Prev = mvarTagNode(mvarNumTagsUsed).PreviousTagIndex
                Nxt = mvarTagNode(mvarNumTagsUsed).NextTagIndex
                If Prev > 0 Then
                    mvarTagNode(Prev).NextTagIndex = DelIndex
                ElseIf mvarNumTagsUsed = mvarStartIndex Then
                    mvarStartIndex = DelIndex
                End If
                If Nxt > 0 Then
                    mvarTagNode(Nxt).PreviousTagIndex = DelIndex
                ElseIf mvarNumTagsUsed = mvarEndIndex Then
                    mvarEndIndex = DelIndex
                End If
                mvarTagNode(DelIndex) = mvarTagNode(mvarNumTagsUsed) 'Replace deleted index with last index node.
            End If
            mvarTagNode(mvarNumTagsUsed) = Nothing
            mvarNumTagsUsed = mvarNumTagsUsed - 1
            If mvarNumTagsUsed > 0 Then
                ReDim Preserve mvarTagNode(mvarNumTagsUsed)
            Else
                ' With no tags left, the start index returns to 1 and the end index has already
                ' been set to 0, matching the empty state from construction.
                mvarStartIndex = 1
            End If
        End If

        'Remove tag->Index map.
        mvarTagIndexMap(TagNumber) = 0

    End Sub

    Public Function AddTag(ByRef AddTagNumber As Integer, ByRef ScenarioPathName As String, Optional ByRef ObjJctType As Integer = 0) As Integer
        '!!!!NOTE: In order to keep everything (like the pipe and junction register comboboxes) in ascending order, add the tag ONLY before the first tag with a higher tag number:
        Dim n As Integer, nStart As Integer, PrevIndex As Integer

        If EXE_Mode = True Then On Error Resume Next

        ' Tags form a doubly linked list sorted ascending by number through NextTagIndex and
        ' PreviousTagIndex, where 0 means no neighbour. Physical array order is only insertion
        ' order.
        If mvarNumTagsUsed = 0 Then
            n = 1
            PrevIndex = 0
            nStart = 0
        Else
            'Search to see if tag already exists:
            n = mvarStartIndex
            Do Until n > mvarNumTagsUsed Or n = 0
                If mvarTagNode(n).TagNumber = AddTagNumber Then
                    ' An existing tag only gains the scenario, and the existing node's index is
                    ' returned.
                    mvarTagNode(n).AddScenario(ScenarioPathName)
                    AddTag = n
                    Exit Function
                ElseIf mvarTagNode(n).TagNumber > AddTagNumber Then
                    Exit Do
                End If
                PrevIndex = n
                n = mvarTagNode(n).NextTagIndex
            Loop
            nStart = n
            If n = 0 Then
                n = mvarNumTagsUsed + 1
            End If
        End If

        'Add tag to end of list:
        mvarNumTagsUsed = mvarNumTagsUsed + 1
        ReDim Preserve mvarTagNode(mvarNumTagsUsed)
        ' A new node always goes at the end of the array and is linked between PrevIndex and
        ' nStart. Example: with 5 and 10 registered, adding 7 gives node 3, linked 5, 7, 10.
        mvarTagNode(mvarNumTagsUsed) = New CTagNode 'Create node
        mvarTagNode(mvarNumTagsUsed).TagNumber = AddTagNumber
        mvarTagNode(mvarNumTagsUsed).ObjJctType = ObjJctType
        mvarTagNode(mvarNumTagsUsed).AddScenario(ScenarioPathName)

        'Add the linking structure:
        If PrevIndex = 0 Then
            mvarStartIndex = mvarNumTagsUsed
        Else
            mvarTagNode(PrevIndex).NextTagIndex = mvarNumTagsUsed
        End If
        mvarTagNode(mvarNumTagsUsed).PreviousTagIndex = PrevIndex
        If nStart = 0 Then
            mvarEndIndex = mvarNumTagsUsed
        Else
            mvarTagNode(nStart).PreviousTagIndex = mvarNumTagsUsed
        End If
        mvarTagNode(mvarNumTagsUsed).NextTagIndex = nStart

        ' This is a physical index, which a later DeleteTag can hand to another tag.
        AddTag = mvarNumTagsUsed
    End Function

    Public Function FindNextTag(Optional ByRef SuggestedTag As Integer = -1) As Integer
        Dim n As Integer
        Dim Current As Integer, Previous As Integer

        If EXE_Mode = True Then On Error Resume Next

        'Do a cleanup of the list to make sure there are no "leaks" :)
        Call CleanUpDeletedTags(True)

        ' The cleanup above runs first, so tags only marked as deleted are freed before the end
        ' tag is read.
        If mvarEndIndex > 0 Then
            Previous = SuggestedTag
            If Previous > 0 Then
                If IsTagOKToUse(Previous) = False Then Previous = -1
            End If
            If Previous <= 0 Then
                If RegisterType = 2 Then
                    ' The end node holds the highest tag. With tags 10 and 20 and an increment of
                    ' 10, the result is 30. A suggested tag that is out of range or already in use
                    ' is replaced by this value.
                    Previous = mvarTagNode(mvarEndIndex).TagNumber + WorkspacePref.AutoIncPipeLabel
                Else
                    Previous = mvarTagNode(mvarEndIndex).TagNumber + WorkspacePref.AutoIncJctLabel
                End If
            End If
        Else
            ' With an empty register any suggestion is ignored and 1 is returned.
            Previous = 1
        End If


        ' When the next number would pass 99999, the lowest unused tag is taken instead by walking
        ' the list in ascending order. For example, with tags 1, 2 and 4, Current goes 1, 2, 3;
        ' node 4 is above 3, so 3 is returned.
        If Previous > 99999 Then 'Need to search through array to find deleted tag spaces.
            Current = 1    'Indicates what tag we are looking for. (Start at 1)
            n = mvarStartIndex

            Do Until n > mvarNumTagsUsed Or n = 0
                If mvarTagNode(n).TagNumber = Current Then
                    Current = Current + 1
                ElseIf mvarTagNode(n).TagNumber > Current Then
                    Previous = Current
                    Exit Do
                End If
                n = mvarTagNode(n).NextTagIndex
            Loop

            'No gap found among the tags: the tag above the highest one is used, if it is in range; otherwise no tag is available.
            If Previous > 99999 And Current <= 99999 Then Previous = Current
            If Previous > 99999 Then Previous = 0

        End If

        FindNextTag = Previous

    End Function

    Public Function IsTagInCurrentScenario(ByRef CheckTag As Integer) As Boolean
        Dim TagIndex As Integer
        Dim cTNode As CTagNode

        If EXE_Mode = True Then On Error Resume Next

        TagIndex = GetTagRegIndex(CheckTag)
        If TagIndex = 0 Then
            IsTagInCurrentScenario = False
        Else
            cTNode = mvarTagNode(TagIndex)
            IsTagInCurrentScenario = cTNode.IsTagInCurrentScenario
            cTNode = Nothing
        End If

    End Function

    Public Function IsTagUsedInAParentScenario(ByRef CheckTag As Integer) As Boolean
        Dim TagIndex As Integer
        Dim cTNode As CTagNode
        Dim CurrentScenPath As String

        If EXE_Mode = True Then On Error Resume Next

        TagIndex = GetTagRegIndex(CheckTag)
        If TagIndex = 0 Then
            IsTagUsedInAParentScenario = False
        Else
            CurrentScenPath = ScenarioMgr.CurrentPathName
            cTNode = mvarTagNode(TagIndex)
            IsTagUsedInAParentScenario = cTNode.IsTagUsedInAParentScenario(CurrentScenPath)
            cTNode = Nothing
        End If

    End Function

    Public ReadOnly Property NumTagsUsed() As Integer
        Get
            NumTagsUsed = mvarNumTagsUsed
        End Get
    End Property

    Default Public ReadOnly Property TagNode(ByVal Index As Integer) As CTagNode
        Get
            If EXE_Mode = True Then On Error Resume Next

            ' An index outside 1 to NumTagsUsed returns Nothing.
            If Index > 0 And Index <= mvarNumTagsUsed Then
                TagNode = mvarTagNode(Index)
            End If
        End Get
    End Property

    Public Sub ResetTagIndexMap()
        Dim m As Integer

        ' The map is cleared first so tags of objects no longer in the arrays read as 0.
        Call ClearTagIndexMap()

        '... and let's make a tag array to index array. (We've created one, but ONLY for the objects in the current scenario.)
        If RegisterType = 2 Then
            'For all possible tags, map it back to the index in the PipeObj() array.
            For m = 1 To MaxPipeIndex
                ' Entries are keyed by the object's Number. If two objects share a number, the
                ' higher index wins.
                mvarTagIndexMap(PipeObj(m).Number) = m
            Next m
        ElseIf RegisterType = 1 Then
            For m = 1 To MaxJctIndex
                mvarTagIndexMap(JctObj(m).Number) = m
            Next m
        End If

    End Sub

    Public Sub UpdateTagIndexMap(ByRef TagNumber As Integer, ByRef NewObjIndex As Integer)
        ' Tags outside 1 to 100000 are ignored and the map is left unchanged.
        If TagNumber > 0 And TagNumber <= 99999 Then
            mvarTagIndexMap(TagNumber) = NewObjIndex
        ElseIf TagNumber = 100000 Then
            mvarTagIndexMap(TagNumber) = NewObjIndex
        End If
    End Sub

    Sub dbgPrintTagRegister(Optional ByVal FileNum As Integer = -1)
        Dim m As Integer, z As Integer
        Dim n As Integer
        Dim outstr As String, ScenName As String
        Dim CloseForMe As Boolean
        Dim TagInScreen As Integer
        Dim CTN As CTagNode 'local
        Dim i As Integer 'Scenario Index
        Dim Si As Integer 'Scenario list index

        If FileNum = 0 Then
            FileNum = FreeFile()
            FileOpen(FileNum, BuildFilePath("TagRegister.txt", 1, 0), OpenMode.Output)
            CloseForMe = True
        End If

        outstr = "There are " & ToSTR(mvarNumTagsUsed) & " tags registered."
        If FileNum > 0 Then PrintLine(FileNum, outstr)

        'Dump the Pipes or Junctions Registers
        'Print out the tags registered with their scenarios:
        '--------------------------------------
        For n = 1 To mvarNumTagsUsed
            'Print the pipe number:
            CTN = mvarTagNode(n)
            outstr = "Tag #" & ToSTR(CTN.TagNumber) & " (index =" & ToSTR(n) & ") is registered in " & ToSTR(CTN.NumScenarios) & " scenarios."
            If FileNum > 0 Then PrintLine(FileNum, outstr)
            outstr = ""
            For m = 1 To CTN.NumScenarios
                If m = 1 Then
                    outstr = "   (#" & ToSTR(m) & ") " & CTN.TagScenario(m)
                Else
                    outstr = outstr & ", (#" & ToSTR(m) & ") " & CTN.TagScenario(m)
                End If
            Next m
            If Len(outstr) > 0 Then
                If FileNum > 0 Then PrintLine(FileNum, outstr)
            End If
            CTN = Nothing
        Next n

        If FileNum > 0 Then PrintLine(FileNum, "========================")

        'Print Register for each Scenario:
        'Loop through entire scenario list.
        For Si = 1 To ScenarioMgr.NumScenarios
            ScenName = ScenarioMgr.Scenario(Si).FullPath
            outstr = "*** Scenario: " & ScenName & " ***"
            If FileNum > 0 Then PrintLine(FileNum, outstr)
            TagInScreen = 0
            outstr = ""
            z = mvarStartIndex
            Do Until z = 0
                CTN = mvarTagNode(z)
                For i = 1 To CTN.NumScenarios
                    ' Tags are matched to a scenario by comparing full path strings.
                    If CTN.TagScenario(i) = ScenName Then
                        TagInScreen = TagInScreen + 1
                        outstr = outstr & " " & ToSTR(CTN.TagNumber)
                        Exit For
                    End If
                Next i

                z = mvarTagNode(z).NextTagIndex
                CTN = Nothing

                'Display 25 tags per row:
                If TagInScreen = 25 Then
                    If FileNum > 0 Then PrintLine(FileNum, outstr)
                    outstr = ""
                    TagInScreen = 0
                End If

            Loop

            'Print remaining tag(s):
            If TagInScreen > 0 Then
                If FileNum > 0 Then PrintLine(FileNum, outstr)
                outstr = ""
                TagInScreen = 0
            End If

        Next Si

        If CloseForMe = True Then FileClose(FileNum)

    End Sub

    Public Sub RemoveAllTagsForScenario(ByRef ScenarioPathName As String)
        Dim n As Integer
        If EXE_Mode = True Then On Error Resume Next

        For n = 1 To mvarNumTagsUsed
            mvarTagNode(n).RemoveScenario(ScenarioPathName)
        Next n

    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarNumTagsUsed = 0
        ' Slot 0 never holds a node, since index 0 means "no node". A start of 1 with an end of 0
        ' marks an empty list.
        ReDim mvarTagNode(1)
        mvarStartIndex = 1
        mvarEndIndex = 0
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        Dim n As Integer

        If EXE_Mode = True Then On Error Resume Next

        For n = mvarNumTagsUsed To 1 Step -1
            mvarTagNode(n) = Nothing
        Next n

        mvarTagNode = Nothing

    End Sub

    Public Sub UnDeleteTag(ByRef TagNumber As Integer, ByRef ScenarioPathName As String)
        Dim n As Integer

        If EXE_Mode = True Then On Error Resume Next

        n = GetTagRegIndex(TagNumber)
        If n = 0 Then Exit Sub

        mvarTagNode(n).UnmarkTagDeletion(ScenarioPathName)

    End Sub

    Public Sub CleanUpDeletedTags(Optional ByRef FastCleanUp As Boolean = False)
        Dim n As Integer
        Dim TagNum As Integer, Nxt As Integer, k As Integer
        Dim PathName As String

        If EXE_Mode = True Then On Error Resume Next

        If FastCleanUp = True And mvarThereAreMarkedTags = False Then
            Exit Sub
        End If

        n = mvarStartIndex
        Do Until n > mvarNumTagsUsed Or n = 0
            If mvarTagNode(n).NumDeleted > 0 Or mvarTagNode(n).NumScenarios = 0 Then
                Nxt = mvarTagNode(n).NextTagIndex
                If Nxt > 0 Then
                    TagNum = mvarTagNode(Nxt).TagNumber
                Else
                    TagNum = 0
                End If
                ' The scenario that marked the tag deleted is cleaned up, which need not be the
                ' current one. A tag with no mark uses the current scenario.
                PathName = ScenarioMgr.CurrentPathName
                For k = 1 To mvarTagNode(n).NumScenarios
                    If Left(mvarTagNode(n)(k), 2) = "*!" Then PathName = Mid(mvarTagNode(n)(k), 3)
                Next
                ' Children and raw-data references are cleared while node n still holds this tag,
                ' because DeleteTag below can remove or replace that node.
                Call mvarTagNode(n).ClearDeletedChildren(RegisterType, PathName)
                RawDataManager.RemoveAllReferencesOfTag(mvarTagNode(n).TagNumber, RegisterType, ScenarioMgr.GetScenarioIndex(PathName))
                ' Only that scenario is removed here. A tag still used by another scenario
                ' stays linked, and the walk continues with the next tag.
                Call DeleteTag(mvarTagNode(n).TagNumber, PathName, False)
                ' DeleteTag may have moved the last physical node into slot n. The next node is
                ' therefore found again by its tag number, not by the saved index. A TagNum of 0
                ' makes GetTagRegIndex return 0, which ends the loop.
                n = GetTagRegIndex(TagNum)
            Else
                n = mvarTagNode(n).NextTagIndex
            End If
        Loop

        mvarThereAreMarkedTags = False

    End Sub

    Public Sub ChangeTag(ByRef OldTag As Integer, ByRef NewTag As Integer, ByRef ScenarioPathName As String, ByRef ObjIndex As Integer, Optional ByRef ObjJctType As Integer = 0)
        'The situation arises when an object (pipe or junction) is duplicated and you want to give it a new tag number.
        'When adding a pipe the routines should handle adding the new tag to the register.
        Dim OldTagNodeIndex As Integer, NewTagNodeIndex As Integer

        If EXE_Mode = True Then On Error Resume Next

        If OldTag = 0 Then 'No old tag. Only add the Tag  to the register.
            ' With no old tag there are no children to move, so new children are created for the
            ' scenario.
            NewTagNodeIndex = AddTag(NewTag, ScenarioPathName, ObjJctType)
            Call mvarTagNode(NewTagNodeIndex).AddChildren(RegisterType, ScenarioPathName)
            mvarTagIndexMap(NewTag) = ObjIndex
        Else
            ' The old index is read before AddTag. AddTag only appends, so this index stays valid.
            OldTagNodeIndex = GetTagRegIndex(OldTag)
            NewTagNodeIndex = AddTag(NewTag, ScenarioPathName, ObjJctType)
            If OldTagNodeIndex > 0 And OldTag <> NewTag Then mvarTagNode(OldTagNodeIndex).ChangeChildren(RegisterType, ScenarioPathName, NewTag, NewTagNodeIndex)
            ' The old tag is deleted only after its children have moved, because DeleteTag can
            ' remove or relocate nodes, including the new one.
            If OldTag <> NewTag Then Call DeleteTag(OldTag, ScenarioPathName, False)
            ' The map is set after DeleteTag, which zeroes the old tag's entry. If OldTag equals
            ' NewTag, this order keeps the entry.
            mvarTagIndexMap(NewTag) = ObjIndex
        End If

    End Sub

    Public Sub ChangeScenarioName(ByRef OldName As String, ByRef NewName As String)
        Dim n As Integer

        If EXE_Mode = True Then On Error Resume Next

        For n = 1 To mvarNumTagsUsed
            mvarTagNode(n).ChangeScenarioName(OldName, NewName)
        Next n

    End Sub


    ''' <summary>
    ''' The registered tags, each with True when the current scenario uses it. OtherScenariosOnly
    ''' leaves out the tags of the current scenario, and UsedOnly the tags no scenario uses.
    ''' </summary>
    Public Function GetTagDictionary(ByVal OtherScenariosOnly As Boolean, ByVal UsedOnly As Boolean) As Dictionary(Of Integer, Boolean)
        Dim Tags As New Dictionary(Of Integer, Boolean)
        Dim z As Integer = mvarStartIndex
        Dim InCurrent As Boolean
        Do Until z > mvarNumTagsUsed Or z = 0
            With mvarTagNode(z)
                InCurrent = .IsTagInCurrentScenario()
                If Not (OtherScenariosOnly And InCurrent) And Not (UsedOnly And .NumScenarios = 0) Then
                    If Not Tags.ContainsKey(.TagNumber) Then Tags.Add(.TagNumber, InCurrent)
                End If
                z = .NextTagIndex
            End With
        Loop
        Return Tags
    End Function

End Class
