''' <summary>
''' Holds one group of pipes and junctions, identified by integer tags, along with named subgroups,
''' per-cost-type junction slots and the scenarios the group belongs to. Every list is 1-based with
''' slot 0 unused, and its length is kept in a separate count field. AddPipe and AddJct keep tags in
''' ascending order and cache each member's registry index beside it. BuildData writes the group as
''' one comma-separated string, and ParseData reads that string back in the same order through the
''' Add methods. Mutators set Changed, which also flags WkspGroups. BuildNFPAFlowPipeList walks
''' upstream from spray junctions to produce an ordered pipe list.
''' </summary>
Friend Class CGroup

    ''' <summary>
    ''' Number of valid entries in mvarPipeTags and mvarPipeIndices; every accessor checks positions
    ''' against this count rather than the array bounds.
    ''' </summary>
    Private mvarNumPipes As Integer               ' local copy
    ''' <summary>
    ''' Pipe tags in ascending order at positions 1 through mvarNumPipes; mvarPipeIndices holds the
    ''' matching registry index at the same position.
    ''' </summary>
    Private mvarPipeTags() As Integer
    Private mvarNumJcts As Integer                ' local copy
    Private mvarJctTags() As Integer

    Private mvarNumSubGroups As Integer           ' local copy
    Private mvarSubGroupNames() As String

    ''' <summary>
    ''' Tags removed with StoreInDeletedList set, each recorded at most once; UnDeleteObj reads them
    ''' and ClearDeletedObjs empties them.
    ''' </summary>
    Private mvarDeletedPipes As New List(Of Integer)
    Private mvarDeletedJcts As New List(Of Integer)

    ''' <summary>
    ''' Count of usable slots in mvarCostTypeJctIndex, set by ResetCostTypeJctIndex.
    ''' </summary>
    Private mvarNumCostTypeJctIndex As Integer    ' local copy
    Private mvarCostTypeJctIndex() As Integer

    ''' <summary>
    ''' Written out by BuildData; both the constructor and ParseData leave it at -1.
    ''' </summary>
    Private mvarFluidType As Integer              ' local copy
    Public SizeGroupPipeLinkTag As Integer
    Public Apply As Boolean
    Private mvarChanged As Boolean                ' local copy
    ''' <summary>
    ''' Junction registry indices parallel to mvarJctTags, refreshed by SetObjectIndices and
    ''' UpdateGroupObjIndex when registry positions move.
    ''' </summary>
    Private mvarJctIndices() As Integer
    Private mvarPipeIndices() As Integer

    Public FarthestOnLeft As Single
    Public FarthestOnRight As Single
    Public FarthestOnTop As Single
    Public FarthestOnBottom As Single

    Public GroupType As grouptypeEnum

    Public GroupName As String

    ''' <summary>
    ''' When True, ScenarioList is ignored and GetScenarioListIndex answers -1 for any scenario.
    ''' </summary>
    Public IsUsedInAllScenarios As Boolean = True       ' used by scenario manager
    Public NumScenarios As Integer
    ''' <summary>
    ''' Scenario indices at positions 1 through NumScenarios, in the order they were added.
    ''' </summary>
    Public ScenarioList() As Integer

    ''' <summary>
    ''' BuildData stores the group type as its integer value, and ParseData casts back any
    ''' non-negative integer it reads.
    ''' </summary>
    Enum grouptypeEnum
        grouptypeGeneral                ' 0
        grouptypeFluid                  ' 1
        grouptypeCommonSize             ' 2
        grouptypeMaxCostPumpMaterial    ' 3
        grouptypeMaxCostPumpInstall     ' 4
        grouptypeMaxCostPumpMaint       ' 5
        grouptypeMaxCostCVMaterial      ' 6
        grouptypeMaxCostCVInstall       ' 7
        grouptypeMaxCostCVMaint         ' 8
        MultipleValues = -1             ' no one type: every group is listed
    End Enum

    ''' <summary>
    ''' Refreshes the cached indices, then collects the pipe and junction indices selected for this
    ''' group name into local arrays through FillPipeArray and FillJctArray.
    ''' </summary>
    Public Sub FindExtremeLocations_DEAD()
        Dim i, PipeIndices(1), JctIndices(1), NumIndices, NumJcts, JctHasPoint1(1), JctHasPoint2 As Integer
        Dim FoundPoint1, FoundPoint2, FoundDwg1, FoundDwg2 As Integer

        SetObjectIndices()
        Call FillPipeArray(ObjSelectEnum.ObjSelectGroup, PipeIndices, NumIndices, False, GroupName)
        Call FillJctArray(ObjSelectEnum.ObjSelectGroup, JctIndices, NumJcts, False, GroupName, 0)

        i = 0

    End Sub

    ''' <summary>
    ''' Sets the slot count first, so a count of zero leaves the old array in place and does not
    ''' mark the group changed. Otherwise the array is reallocated and slots 1 through N are set to
    ''' -1; for example, N=3 gives slots 1..3 all -1.
    ''' </summary>
    Public Sub ResetCostTypeJctIndex(ByRef NumCostTypes As Integer)
        Dim i As Integer

        ' When EXE_Mode is True, a runtime error in this routine skips to the next statement
        ' instead of being raised; most mutators in this class follow the same pattern.
        If EXE_Mode Then On Error Resume Next

        mvarNumCostTypeJctIndex = NumCostTypes
        If NumCostTypes = 0 Then Exit Sub

        ReDim mvarCostTypeJctIndex(NumCostTypes)
        For i = 1 To NumCostTypes
            mvarCostTypeJctIndex(i) = -1
        Next i
        Changed = True

    End Sub
    ''' <summary>
    ''' A tag already present is ignored. Otherwise both arrays grow by one and the tag is
    ''' insertion-sorted into place. For example, with tags {3,8,12} and NewTag 5, 12 moves to slot
    ''' 4, 8 moves to slot 3, and 3&lt;5 stops the loop with j=2, giving {3,5,8,12}.
    ''' </summary>
    Public Sub AddPipe(ByRef NewTag As Integer)
        Dim i, j As Integer

        If EXE_Mode Then On Error Resume Next

        For i = 1 To mvarNumPipes
            If mvarPipeTags(i) = NewTag Then Exit Sub     ' already in list.
        Next i

        mvarNumPipes = mvarNumPipes + 1

        ReDim Preserve mvarPipeTags(mvarNumPipes)
        ReDim Preserve mvarPipeIndices(mvarNumPipes)

        ' Code added 11/17/2008 to store pipes in group in numerical order
        j = 1
        ' Scans down from the old last entry, shifting each larger tag and its index up one slot.
        ' If every existing tag is at least NewTag, j stays 1 and the new tag goes first.
        For i = mvarNumPipes - 1 To 1 Step -1
            If mvarPipeTags(i) < NewTag Then
                j = i + 1
                Exit For
            Else
                mvarPipeTags(i + 1) = mvarPipeTags(i)
                mvarPipeIndices(i + 1) = mvarPipeIndices(i)
            End If
        Next i

        mvarPipeTags(j) = NewTag
        ' The registry index is looked up when the tag is inserted. The shifting above moves
        ' indices together with their tags, so each pair stays aligned.
        mvarPipeIndices(j) = PipeIndexFromTag(NewTag)
        ' End of 11/17/2008 code

        Changed = True
    End Sub
    ''' <summary>
    ''' Subgroup names are appended unsorted. Duplicates are detected by exact string comparison.
    ''' </summary>
    Public Sub AddSubGroup(ByRef NewSubGroupName As String)
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        For i = 1 To mvarNumSubGroups
            If mvarSubGroupNames(i) = NewSubGroupName Then Exit Sub     ' already in list.
        Next i
        mvarNumSubGroups = mvarNumSubGroups + 1

        ReDim Preserve mvarSubGroupNames(mvarNumSubGroups)
        mvarSubGroupNames(mvarNumSubGroups) = NewSubGroupName

        Changed = True
    End Sub
    ''' <summary>
    ''' Same sorted, duplicate-free insertion as AddPipe, applied to the junction tag and index
    ''' arrays.
    ''' </summary>
    Public Sub AddJct(ByRef NewTag As Integer)
        Dim i, j As Integer

        If EXE_Mode Then On Error Resume Next

        For i = 1 To mvarNumJcts
            If mvarJctTags(i) = NewTag Then Exit Sub     ' already in list.
        Next i

        mvarNumJcts = mvarNumJcts + 1

        ReDim Preserve mvarJctTags(mvarNumJcts)
        ReDim Preserve mvarJctIndices(mvarNumJcts)

        ' Code added 11/17/2008 to store Jcts in group in numerical order
        j = 1
        For i = mvarNumJcts - 1 To 1 Step -1
            If mvarJctTags(i) < NewTag Then
                j = i + 1
                Exit For
            Else
                mvarJctTags(i + 1) = mvarJctTags(i)
                mvarJctIndices(i + 1) = mvarJctIndices(i)
            End If
        Next i

        mvarJctTags(j) = NewTag
        mvarJctIndices(j) = JctIndexFromTag(NewTag)
        ' End of 11/17/2008 code

        Changed = True
    End Sub
    ''' <summary>
    ''' Replaces every entry equal to OldName. Changed is not set, so the rename alone does not flag
    ''' the workspace.
    ''' </summary>
    Public Sub RenameSubGroups(ByRef OldName As String, ByRef NewName As String)
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        For i = 1 To mvarNumSubGroups
            If mvarSubGroupNames(i) = OldName Then mvarSubGroupNames(i) = NewName
        Next i

    End Sub
    ''' <summary>
    ''' Field order is: name, pipe count, pipe tags, junction count, junction tags, subgroup count,
    ''' subgroup names, fluid type, group type. ParseData must read the fields in exactly this
    ''' order. For two pipes tagged 4 and 7, the pipe section is a count of 2 followed by 4 and 7.
    ''' </summary>
    Public Function BuildData() As String
        'constructs data string that can be used to parse data in CArrow
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' write group name to file first so it can be parsed immediatly during read
        BuildData = RemoveFluidComma(GroupName, "", True)

        BuildData = BuildData & "," & CDecimalWrite(ToSTR(mvarNumPipes))
        For i = 1 To mvarNumPipes
            BuildData = BuildData & "," & CDecimalWrite(ToSTR(mvarPipeTags(i)))
        Next i

        BuildData = BuildData & "," & CDecimalWrite(ToSTR(mvarNumJcts))
        For i = 1 To mvarNumJcts
            BuildData = BuildData & "," & CDecimalWrite(ToSTR(mvarJctTags(i)))
        Next i

        BuildData = BuildData & "," & CDecimalWrite(ToSTR(mvarNumSubGroups))
        For i = 1 To mvarNumSubGroups
            BuildData = BuildData & "," & RemoveFluidComma(mvarSubGroupNames(i), "", True)
        Next i

        BuildData = BuildData & "," & CDecimalWrite(ToSTR(mvarFluidType))

        BuildData = BuildData & "," & CDecimalWrite(CStr(GroupType))

    End Function
    ''' <summary>
    ''' CurPosition carries the read position from one Get call to the next, so the fields come out
    ''' in BuildData's order. Tags are added through AddPipe and AddJct, so they end up sorted,
    ''' deduplicated and index-resolved, and Changed is set. Existing members are kept, not cleared,
    ''' before parsing.
    ''' </summary>
    Public Sub ParseData(ByRef DataString As String)
        Dim CurPosition, dtype, NumValues, TempInt, TempTag As Integer
        Dim TempStr As String

        If EXE_Mode Then On Error Resume Next

        CurPosition = 1
        dtype = 0
        Call GetStringData(DataString, CurPosition, dtype, TempStr, NumValues, True)
        GroupName = AddFluidComma(TempStr, True)

        Call GetIntegerData(DataString, CurPosition, dtype, TempInt, NumValues)

        For i As Integer = 1 To TempInt
            Call GetIntegerData(DataString, CurPosition, dtype, TempTag, NumValues)
            AddPipe(TempTag)
        Next i

        Call GetIntegerData(DataString, CurPosition, dtype, TempInt, NumValues)

        For i As Integer = 1 To TempInt
            Call GetIntegerData(DataString, CurPosition, dtype, TempTag, NumValues)
            AddJct(TempTag)
        Next i

        Call GetIntegerData(DataString, CurPosition, dtype, TempInt, NumValues)

        For i As Integer = 1 To TempInt
            Call GetStringData(DataString, CurPosition, dtype, TempStr, NumValues, True)
            TempStr = AddFluidComma(TempStr, True)
            AddSubGroup(TempStr)
        Next i

        TempInt = 0
        Call GetIntegerData(DataString, CurPosition, dtype, TempInt, NumValues)
        If TempInt > 0 And NumValues = 0 Then
            mvarFluidType = -1
        Else
            mvarFluidType = -1
        End If

        ' The group type changes only when the value read is non-negative and GetIntegerData
        ' reports NumValues of 0. Otherwise it keeps its current value, which is grouptypeGeneral
        ' after construction.
        Call GetIntegerData(DataString, CurPosition, dtype, TempInt, NumValues)
        If TempInt >= 0 And NumValues = 0 Then
            GroupType = CType(TempInt, grouptypeEnum)
        End If

    End Sub
    ''' <summary>
    ''' A positive RemoveTag is searched for as a tag. A negative one is treated as a position; for
    ''' example, -2 removes the second entry whatever its tag. The remaining entries shift down one
    ''' slot, the arrays shrink, and the actual tag can optionally be recorded for UnDeleteObj.
    ''' </summary>
    Public Sub RemovePipe(ByRef RemoveTag As Integer, _
                      Optional ByVal StoreInDeletedList As Boolean = False)
        Dim RealRemoveTag, i, TagLoc As Integer
        If EXE_Mode Then On Error Resume Next

        If RemoveTag < 0 Then
            TagLoc = Math.Abs(RemoveTag)
            RealRemoveTag = mvarPipeTags(TagLoc)
        Else
            TagLoc = 0
            RealRemoveTag = RemoveTag
            For i = 1 To mvarNumPipes
                If mvarPipeTags(i) = RemoveTag Then
                    TagLoc = i
                    Exit For
                End If
            Next i
        End If

        ' TagLoc stays 0 when a positive tag is not found; that case, and any position outside 1
        ' through the count, returns with nothing changed.
        If TagLoc <= 0 Or TagLoc > mvarNumPipes Then Exit Sub

        For i = (TagLoc + 1) To mvarNumPipes
            mvarPipeTags(i - 1) = mvarPipeTags(i)
            mvarPipeIndices(i - 1) = mvarPipeIndices(i)
        Next i
        mvarNumPipes = mvarNumPipes - 1
        ReDim Preserve mvarPipeTags(mvarNumPipes)
        ReDim Preserve mvarPipeIndices(mvarNumPipes)
        If StoreInDeletedList Then
            If Not mvarDeletedPipes.Contains(RealRemoveTag) Then mvarDeletedPipes.Add(RealRemoveTag)
        End If

        Changed = True

    End Sub
    ''' <summary>
    ''' Removes only the first entry matching exactly, then shifts later names down one slot; an
    ''' unknown name changes nothing.
    ''' </summary>
    Public Sub RemoveSubGroup(ByRef RemoveName As String)
        Dim i, TagLoc As Integer

        If EXE_Mode Then On Error Resume Next

        TagLoc = 0
        For i = 1 To mvarNumSubGroups
            If mvarSubGroupNames(i) = RemoveName Then
                TagLoc = i
                Exit For
            End If
        Next i

        If TagLoc <= 0 Or TagLoc > mvarNumSubGroups Then Exit Sub

        For i = (TagLoc + 1) To mvarNumSubGroups
            mvarSubGroupNames(i - 1) = mvarSubGroupNames(i)
        Next i
        mvarNumSubGroups = mvarNumSubGroups - 1
        ReDim Preserve mvarSubGroupNames(mvarNumSubGroups)

        Changed = True
    End Sub
    ''' <summary>
    ''' Same tag-or-negative-position convention as RemovePipe, applied to the junction arrays and
    ''' mvarDeletedJcts.
    ''' </summary>
    Public Sub RemoveJct(ByRef RemoveTag As Integer, _
                      Optional ByVal StoreInDeletedList As Boolean = False)
        Dim i, TagLoc, RealRemoveTag As Integer

        If EXE_Mode Then On Error Resume Next

        If RemoveTag < 0 Then
            TagLoc = Math.Abs(RemoveTag)
            RealRemoveTag = mvarJctTags(TagLoc)
        Else
            TagLoc = 0
            RealRemoveTag = RemoveTag
            For i = 1 To mvarNumJcts
                If mvarJctTags(i) = RemoveTag Then
                    TagLoc = i
                    Exit For
                End If
            Next i
        End If

        If TagLoc <= 0 Or TagLoc > mvarNumJcts Then Exit Sub

        For i = (TagLoc + 1) To mvarNumJcts
            mvarJctTags(i - 1) = mvarJctTags(i)
            mvarJctIndices(i - 1) = mvarJctIndices(i)
        Next i
        mvarNumJcts = mvarNumJcts - 1
        ReDim Preserve mvarJctTags(mvarNumJcts)
        ReDim Preserve mvarJctIndices(mvarNumJcts)

        If StoreInDeletedList Then
            If Not mvarDeletedJcts.Contains(RealRemoveTag) Then mvarDeletedJcts.Add(RealRemoveTag)
        End If

        Changed = True
    End Sub
    ''' <summary>
    ''' Recomputes every cached registry index from the stored tags. Callers run it after registry
    ''' positions may have moved, because PipeIndex and JctIndex return the cached values without
    ''' rechecking them.
    ''' </summary>
    Public Sub SetObjectIndices()
        Dim i As Integer

        For i = 1 To NumJcts
            mvarJctIndices(i) = JctIndexFromTag(JctTag(i))
        Next i

        For i = 1 To NumPipes
            mvarPipeIndices(i) = PipeIndexFromTag(PipeTag(i))
        Next i

    End Sub
    ''' <summary>
    ''' The default member, so group(i) returns the registry index of the i-th pipe in tag order. A
    ''' position outside 1 through NumPipes leaves the return value at its Integer default of 0.
    ''' </summary>
    Default Public ReadOnly Property PipeIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumPipes Then
                PipeIndex = mvarPipeIndices(Index)
            End If
        End Get

    End Property
    ''' <summary>
    ''' The i-th pipe's registry index under the name the sizing code uses; the same as PipeIndex.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Index As Integer) As Integer
        Get
            Item = PipeIndex(Index)
        End Get
    End Property
    ''' <summary>
    ''' Returns the cached registry index of the i-th junction in tag order, or 0 outside 1 through
    ''' NumJcts.
    ''' </summary>
    Public ReadOnly Property JctIndex(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumJcts Then
                JctIndex = mvarJctIndices(Index)
            End If
        End Get

    End Property
    ''' <summary>
    ''' Reads and writes slots up to NumCostTypeJctIndex, which ResetCostTypeJctIndex initialises to
    ''' -1. A slot above the count reads as 0 and ignores writes.
    ''' </summary>
    Public Property CostTypeJctIndex(ByVal CostType As Integer) As Integer
        Get
            If CostType <= mvarNumCostTypeJctIndex Then
                CostTypeJctIndex = mvarCostTypeJctIndex(CostType)
            End If
        End Get
        Set(ByVal Value As Integer)
            If CostType <= mvarNumCostTypeJctIndex Then
                mvarCostTypeJctIndex(CostType) = Value
            End If
        End Set
    End Property
    Public ReadOnly Property NumCostTypeJctIndex() As Integer
        Get
            NumCostTypeJctIndex = mvarNumCostTypeJctIndex
        End Get
    End Property
    Public ReadOnly Property NumPipes() As Integer
        Get
            NumPipes = mvarNumPipes
        End Get
    End Property
    Public ReadOnly Property NumJcts() As Integer
        Get
            NumJcts = mvarNumJcts
        End Get
    End Property
    Public ReadOnly Property NumSubGroups() As Integer
        Get
            NumSubGroups = mvarNumSubGroups
        End Get
    End Property
    ''' <summary>
    ''' Returns the tag at a 1-based position, ascending with the position, or 0 when the position
    ''' is out of range.
    ''' </summary>
    Public ReadOnly Property PipeTag(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumPipes Then
                PipeTag = mvarPipeTags(Index)
            End If
        End Get
    End Property
    Public ReadOnly Property JctTag(ByVal Index As Integer) As Integer
        Get
            If Index > 0 And Index <= mvarNumJcts Then
                JctTag = mvarJctTags(Index)
            End If
        End Get
    End Property
    Public ReadOnly Property SubGroupName(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= mvarNumSubGroups Then
                SubGroupName = mvarSubGroupNames(Index)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Setting True also sets WkspGroups.Changed; setting False clears only this group's flag.
    ''' </summary>
    Public Property Changed() As Boolean
        Get
            Changed = mvarChanged
        End Get
        Set(ByVal value As Boolean)
            mvarChanged = value
            If mvarChanged Then WkspGroups.Changed = True
        End Set
    End Property
    ''' <summary>
    ''' Defaults for a new group: general type, no cost-type slots, unchanged, fluid type -1, Apply
    ''' off.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        GroupType = grouptypeEnum.grouptypeGeneral
        mvarNumCostTypeJctIndex = 0
        mvarChanged = False
        mvarFluidType = -1
        Apply = False
    End Sub
    Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Linear scan over the sorted tags; the result is True as soon as a match is found.
    ''' </summary>
    Public Function IsPipeInGroup(ByVal PipeTag As Integer) As Boolean
        Dim i As Integer

        For i = 1 To mvarNumPipes
            If PipeTag = mvarPipeTags(i) Then Return True
        Next i

        Return False

    End Function
    Public Function IsJctInGroup(ByVal JctTag As Integer) As Boolean
        Dim i As Integer

        For i = 1 To mvarNumJcts
            If JctTag = mvarJctTags(i) Then Return True
        Next i

        Return False

    End Function
    ''' <summary>
    ''' Fills PipeArray, starting at position 1, with group pipe indices ordered from the farthest
    ''' spray toward the single shared upstream junction. On failure it sets ErrFlag: 1 for no
    ''' sprays, 2 for a junction with more than one qualifying pipe, 3 for sprays ending at
    ''' different junctions, and 4 for a spray with no qualifying pipe. ErrFlag is written only on
    ''' failure.
    ''' </summary>
    Public Sub BuildNFPAFlowPipeList(ByRef NumPipes As Integer, ByRef PipeArray() As Integer,
                                     ByRef ErrFlag As Integer)
        Dim JctIndex As Integer
        Dim CurJctIndex As Integer
        Dim SprayPoint As Integer
        Dim i, j, k As Integer
        Dim NumSubSpraysFromPoint As Integer
        Dim NumSprays As Integer
        Dim AllAccountedFor As Boolean
        Dim PipeIndex As Integer
        Dim EndingJunctionIndex As Integer
        Dim SprayListIDFlowingTroughPipe(MaxPipeIndex) As List(Of Integer)
        Dim UpPipeArray(MaxJctIndex) As Integer

        Dim SprayListJctIndex(), SprayListConnectionArray(,) As Integer
        Dim SprayListDistance() As Single
        Dim SprayListDone() As Boolean
        Dim MaxDistance As Single
        Dim FarthestSprayID As Integer

        NumPipes = 0
        NumSprays = 0
        ReDim PipeArray(0)
        EndingJunctionIndex = 0

        ' A spray is a group junction with JctType 16 and SpecialCondition 0. Each spray's list ID
        ' is its position in these parallel arrays.
        For i = 1 To mvarNumJcts
            JctIndex = JctIndexFromTag(mvarJctTags(i))
            If JctIndex > 0 Then
                With JctObj(JctIndex)
                    If .JctType = 16 And .SpecialCondition = 0 Then
                        NumSprays = NumSprays + 1
                        ReDim Preserve SprayListJctIndex(NumSprays), _
                            SprayListDistance(NumSprays), SprayListDone(NumSprays)
                        SprayListJctIndex(NumSprays) = JctIndex
                        SprayListDistance(NumSprays) = 0.0#
                        SprayListDone(NumSprays) = False
                    End If
                End With
            End If
        Next i

        If NumSprays = 0 Then
            ErrFlag = 1     ' no sprays available
            Exit Sub
        End If

        ' One list per registry pipe index, recording the IDs of every spray whose upstream walk
        ' passes through that pipe.
        For i = 1 To MaxPipeIndex
            SprayListIDFlowingTroughPipe(i) = New List(Of Integer)
        Next i

        ' detect the spray which is the farthest away so we can start there.
        For i = 1 To NumSprays
            ' Walks upstream from spray i through group pipes with a positive PipeIndexSigned,
            ' adding each pipe's length to the spray's distance. For example, spray A to pipe p1
            ' (10 ft) to junction J to pipe p3 (20 ft) to junction K, with no qualifying pipe at
            ' K, gives a distance of 30, records A on p1 and p3, and makes K the ending junction.
            CurJctIndex = SprayListJctIndex(i)
            PipeIndex = 0
            AllAccountedFor = False
            Do Until AllAccountedFor
                NumSubSpraysFromPoint = 0
                For j = 1 To JctObj(CurJctIndex).NumberOfPipes
                    If JctObj(CurJctIndex).PipeIndexSigned(j) > 0 And _
                        IsPipeInGroup(Math.Abs(JctObj(CurJctIndex).PipeNumber(j))) Then
                        NumSubSpraysFromPoint = NumSubSpraysFromPoint + 1
                        PipeIndex = JctObj(CurJctIndex).PipeIndex(j)
                        SprayListIDFlowingTroughPipe(PipeIndex).Add(i)
                        ' Records the single qualifying pipe above this junction. The entry is
                        ' shared by every spray that passes through the junction, and the
                        ' recursion later follows it upstream.
                        UpPipeArray(CurJctIndex) = PipeIndex
                    End If
                Next j
                If NumSubSpraysFromPoint = 0 Then
                    AllAccountedFor = True
                    If PipeIndex > 0 Then
                        CurJctIndex = PipeObj(PipeIndex).UpstreamJctIndex
                        ' Every spray must stop at the same junction. The first stop sets
                        ' EndingJunctionIndex, and any later spray stopping elsewhere raises error
                        ' 3.
                        If CurJctIndex <> EndingJunctionIndex And EndingJunctionIndex > 0 Then
                            ErrFlag = 3     ' found more than one choke point
                            Exit Sub
                        Else
                            EndingJunctionIndex = CurJctIndex
                        End If
                    Else
                        ErrFlag = 4         ' found a dead end.  can happen with infrastructure
                        Exit Sub
                    End If
                ElseIf NumSubSpraysFromPoint > 1 Then
                    ErrFlag = 2     ' appears we have a closed loop
                    Exit Sub
                End If
                If Not AllAccountedFor Then
                    SprayListDistance(i) = SprayListDistance(i) + _
                        PipeObj(PipeIndex).LengthTotalFeet
                    CurJctIndex = PipeObj(PipeIndex).UpstreamJctIndex
                End If

            Loop
        Next i

        ' A strict greater-than comparison means that when distances tie, the earlier spray in the
        ' list is kept as the farthest.
        MaxDistance = 0.0#
        For i = 1 To NumSprays
            If SprayListDistance(i) > MaxDistance Then
                FarthestSprayID = i
                MaxDistance = SprayListDistance(i)
            End If
        Next i

        ' Starts the ordered traversal at the farthest spray and walks toward the shared ending
        ' junction.
        Call AddSprayPipesToListRecursive(NumPipes, PipeArray, NumSprays, _
                SprayListJctIndex, SprayListDistance, SprayListDone, _
                SprayListIDFlowingTroughPipe, UpPipeArray, FarthestSprayID, EndingJunctionIndex)

    End Sub
    ''' <summary>
    ''' Appends pipes walking upstream from one spray. While the next pipe carries the same number
    ''' of sprays as the previous one, no branch joins and the pipe is appended directly. When the
    ''' count rises, the joining sprays not yet done are sorted farthest first, each is recursed
    ''' with this junction as its end, and then the merged pipe is appended. As a result, every
    ''' branch is listed before the pipe it feeds into.
    ''' </summary>
    Private Sub AddSprayPipesToListRecursive(ByRef NumPipes As Integer, _
                ByRef PipeArray() As Integer, ByVal NumSpraysInList As Integer, _
                ByVal SprayListJctIndex() As Integer, ByRef SprayListDistance() As Single, _
                ByRef SprayListDone() As Boolean, ByRef SprayListIDFlowingTroughPipe() As List(Of Integer), _
                ByVal UpPipeIndex() As Integer, ByVal StartingSprayListID As Integer, _
                ByVal EndingJunctionIndex As Integer)
        Dim i, j, CurJctIndex, LastJctIndex, k, SprayID, NumSortedSprays As Integer
        Dim Done As Boolean
        Dim SortedDist() As Single
        Dim SortedSprayID() As Integer
        Dim LastSprayList As New List(Of Integer)


        ' The spray is marked done first, so callers higher up the recursion skip it even if it
        ' stops immediately at the end junction.
        CurJctIndex = SprayListJctIndex(StartingSprayListID)
        SprayListDone(StartingSprayListID) = True
        If CurJctIndex = EndingJunctionIndex Then Exit Sub

        NumPipes += 1
        ReDim Preserve PipeArray(NumPipes)
        PipeArray(NumPipes) = UpPipeIndex(CurJctIndex)
        LastSprayList = SprayListIDFlowingTroughPipe(UpPipeIndex(CurJctIndex))

        Done = False
        Do While Not Done
            CurJctIndex = PipeObj(UpPipeIndex(CurJctIndex)).UpstreamJctIndex
            If CurJctIndex = EndingJunctionIndex Then Exit Do

            ' Each spray adds itself to every pipe on its way upstream, so an upstream pipe's list
            ' contains all of the lower pipe's sprays. An equal count therefore means no new spray
            ' joins at this junction.
            If LastSprayList.Count = SprayListIDFlowingTroughPipe(UpPipeIndex(CurJctIndex)).Count Then
                NumPipes += 1
                ReDim Preserve PipeArray(NumPipes)
                PipeArray(NumPipes) = UpPipeIndex(CurJctIndex)
            Else

                NumSortedSprays = 0
                For j = 0 To SprayListIDFlowingTroughPipe(UpPipeIndex(CurJctIndex)).Count - 1
                    SprayID = SprayListIDFlowingTroughPipe(UpPipeIndex(CurJctIndex))(j)
                    If Not LastSprayList.Contains(SprayID) AndAlso Not SprayListDone(SprayID) Then
                        ' new SprayID. need to sort it in
                        NumSortedSprays += 1
                        ' Insertion keeps SortedDist in descending order. For example, with
                        ' {50,20} and a new distance of 35, 20 shifts to slot 3 and 50 stops the
                        ' loop at k=2, giving {50,35,20}.
                        ReDim Preserve SortedSprayID(NumSortedSprays), SortedDist(NumSortedSprays)
                        k = 1
                        For i = NumSortedSprays - 1 To 1 Step -1
                            If SortedDist(i) < SprayListDistance(SprayID) Then
                                SortedSprayID(i + 1) = SortedSprayID(i)
                                SortedDist(i + 1) = SortedDist(i)
                            Else
                                k = i + 1
                                Exit For
                            End If
                        Next i
                        SortedSprayID(k) = SprayID
                        SortedDist(k) = SprayListDistance(SprayID)
                    End If
                Next j

                ' now sort recursive call for all sprays which flow into the pipe we are now at
                For i = 1 To NumSortedSprays
                    ' Rechecked here because an earlier branch's recursion may already have
                    ' reached and marked this spray.
                    If Not SprayListDone(SortedSprayID(i)) Then
                        ' Passes CurJctIndex as the branch's end, so the branch's walk stops at
                        ' the merge point instead of continuing down the shared trunk.
                        Call AddSprayPipesToListRecursive(NumPipes, PipeArray, NumSpraysInList, _
                                SprayListJctIndex, SprayListDistance, SprayListDone, _
                                SprayListIDFlowingTroughPipe, UpPipeIndex, SortedSprayID(i), CurJctIndex)
                    End If
                Next i

                ' The pipe where the branches merge is appended only after all of its branches.
                NumPipes += 1
                ReDim Preserve PipeArray(NumPipes)
                PipeArray(NumPipes) = UpPipeIndex(CurJctIndex)


            End If

            ' An up-pipe entry of 0 means no group pipe leads upstream from this junction, so the
            ' walk ends here.
            If UpPipeIndex(CurJctIndex) = 0 Then
                Done = True
            Else
                LastSprayList = SprayListIDFlowingTroughPipe(UpPipeIndex(CurJctIndex))
            End If
        Loop


    End Sub
    ''' <summary>
    ''' The definition uses BuildData's format, and a negative tag marks an item to remove. Because
    ''' ParseData inserts through AddPipe and AddJct, negative tags sort first and removals run
    ''' before additions. Items removed this way are not stored in the deleted lists.
    ''' </summary>
    Friend Sub UpdateGroupItemsWithChanges(ByVal NewGroupDefinition As String)
        ' this is called by wkspGroups-Run Item changes when undo/redo pipe/jnct changes are executed
        ' that include groups.  sometimes these changes add or remove pipes or Jcts from a group
        ' this function updates a workspace group by comparing the current values to values that would
        ' be reverted using the undo/redo.  adds or removes items from the workspace group as applicable
        Dim i, ObjTag As Integer
        Dim NewGroup As New CGroup

        'Parse NewGroupDefinition to temporary group NewGroup
        NewGroup.ParseData(NewGroupDefinition)

        'Loop through NewPipes and add or remove pipes to current group as appropriate
        For i = 1 To NewGroup.NumPipes
            ObjTag = NewGroup.PipeTag(i)
            If ObjTag > 0 Then
                ' in the new group.  should be added if it is not already there
                If Not IsPipeInGroup(ObjTag) Then AddPipe(ObjTag)
            ElseIf ObjTag < 0 Then
                ' not in the new group.  if it IS in the workspace group, remove it it
                ObjTag = Math.Abs(ObjTag)
                If IsPipeInGroup(ObjTag) Then RemovePipe(ObjTag, False)
            End If
        Next i

        'Loop through NewJct object and add or remove objects to current group
        For i = 1 To NewGroup.NumJcts
            ObjTag = NewGroup.JctTag(i)
            If ObjTag > 0 Then
                ' in the new group.  should be added if it is not already there
                If Not IsJctInGroup(ObjTag) Then AddJct(ObjTag)
            ElseIf ObjTag < 0 Then
                ObjTag = Math.Abs(ObjTag)
                If IsJctInGroup(ObjTag) Then RemoveJct(ObjTag, False)  ' not in the new group
            End If
        Next i

    End Sub
    ''' <summary>
    ''' Replaces this group's pipes, junctions and subgroups with the other group's. The Add methods
    ''' re-resolve registry indices, and the name, type and scenarios are left untouched.
    ''' </summary>
    Friend Sub ResetGroupObjs(OtherGroup As CGroup)
        Dim i As Integer
        Dim ObjTag As Integer
        ClearAllObjs()
        For i = 1 To OtherGroup.NumPipes
            AddPipe(OtherGroup.PipeTag(i))
        Next i
        For i = 1 To OtherGroup.NumJcts
            AddJct(OtherGroup.JctTag(i))
        Next i
        For i = 1 To OtherGroup.NumSubGroups
            AddSubGroup(OtherGroup.SubGroupName(i))
        Next i
    End Sub

    ''' <summary>
    ''' Only the counts are reset. Accessors are bounded by the counts, so the old array contents
    ''' become unreachable, and the next Add overwrites them after its ReDim Preserve. Changed is
    ''' not set. Passing True keeps the subgroups.
    ''' </summary>
    Friend Sub ClearAllObjs(Optional ByVal PipesAndJctsOnly As Boolean = False)
        mvarNumPipes = 0
        mvarNumJcts = 0
        If Not PipesAndJctsOnly Then
            mvarNumSubGroups = 0    ' do this only if calling old routine using ClearAllObjs() to clear group data
        End If
    End Sub


#Region "Scenario Specific Code"

    ''' <summary>
    ''' Switches the group to an explicit, empty scenario list, so it belongs to no scenario until
    ''' AddScenario is called.
    ''' </summary>
    Friend Sub ClearAllScenarios()
        NumScenarios = 0
        ReDim ScenarioList(1)       ' we never will actually use [0] since this is NOT zero based in Arrow. Dim to 1 to avoid pointless error
        IsUsedInAllScenarios = False
    End Sub
    ''' <summary>
    ''' Does nothing while the group is used in all scenarios, or when the index is already listed;
    ''' otherwise appends the index.
    ''' </summary>
    Friend Sub AddScenario(ByVal ScenarioIndex As Integer)
        If IsUsedInAllScenarios Then Exit Sub ' this is already used for every scenario.  all done
        If GetScenarioListIndex(ScenarioIndex) > 0 Then Exit Sub    ' code excuted only if NOT already in list
        NumScenarios += 1
        ReDim Preserve ScenarioList(NumScenarios)
        ScenarioList(NumScenarios) = ScenarioIndex
    End Sub
    ''' <summary>
    ''' Returns -1 when the group is used in all scenarios, the 1-based list position when the
    ''' scenario is listed, or 0 otherwise.
    ''' </summary>
    Friend Function GetScenarioListIndex(ByVal ScenarioIndex As Integer) As Integer
        If IsUsedInAllScenarios Then Return -1 ' every scenario uses this link/meter
        For i As Integer = 1 To NumScenarios
            If ScenarioList(i) = ScenarioIndex Then Return i
        Next i
        Return 0                ' not in the list and not used in all others
    End Function
    ''' <summary>
    ''' Both -1 and a positive list position count as membership, so only a return value of 0 gives
    ''' False.
    ''' </summary>
    Friend Function IsGroupInCurrentScenario() As Boolean
        If GetScenarioListIndex(ScenarioMgr.CurrentNumber) <> 0 Then
            Return True     ' in all scenariosm or at least the current scenario
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' When the group is used in all scenarios, it is first expanded into an explicit list of every
    ''' scenario and then the call recurses. For example, with 3 scenarios, removing 2 leaves {1,3}.
    ''' A scenario that is not listed causes no change.
    ''' </summary>
    Friend Sub RemoveScenario(ByVal ScenarioIndex As Integer)
        Dim idx As Integer
        If IsUsedInAllScenarios Then
            ' convert list to individual scenarios
            IsUsedInAllScenarios = False
            AddAllScenariosToList()
            RemoveScenario(ScenarioIndex)
        Else
            idx = GetScenarioListIndex(ScenarioIndex)
            If idx > 0 Then
                ' current scenario is in the list.  delete it and change
                For i As Integer = idx + 1 To NumScenarios
                    ScenarioList(i - 1) = ScenarioList(i)
                Next i
                NumScenarios -= 1
                ReDim Preserve ScenarioList(NumScenarios)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Overwrites the list with 1 through ScenarioMgr.NumScenarios; IsUsedInAllScenarios is left
    ''' for the caller to change.
    ''' </summary>
    Friend Sub AddAllScenariosToList()
        ' add all scenarios to the scenarios this group is used in
        NumScenarios = ScenarioMgr.NumScenarios
        ReDim ScenarioList(NumScenarios)
        For i As Integer = 1 To NumScenarios
            ScenarioList(i) = i
        Next i
    End Sub
    ''' <summary>
    ''' Removes the deleted scenario, then lowers every higher index by one so the entries still
    ''' match ScenarioMgr's renumbered scenarios. For example, {1,3,4} with scenario 3 deleted
    ''' becomes {1,4}, then {1,3}.
    ''' </summary>
    Friend Sub DeleteAndShiftScenario(ByVal ScenarioIndex As Integer)
        ' this routine deletes the current scenario and shifts the scenario list indexes
        'down so that the scenariomanager stays consistant
        Dim i, idx As Integer
        If IsUsedInAllScenarios Then Exit Sub   ' this object not associated with a particular scenaro
        ' remove this scenario if it is there.
        idx = GetScenarioListIndex(ScenarioIndex)
        If idx > 0 Then RemoveScenario(ScenarioIndex)
        ' Shift scenario indexes
        For i = NumScenarios To 1 Step -1
            If ScenarioList(i) > ScenarioIndex Then ScenarioList(i) = ScenarioList(i) - 1
        Next i
    End Sub
    ''' <summary>
    ''' Looks up the group entry whose tag matches the object at the current maximum registry index,
    ''' and points its cached index at DeletedObjIndex.
    ''' </summary>
    Friend Sub UpdateMaxObjIndex_DEAD(ByVal ObjType As objtypesEnum, ByVal DeletedObjIndex As Integer)
        ' this is called from wkspItemMgrExit() because when an object (meter/link/node/pipe/zone) gets deleted, the Max Obj 
        ' is decremented.  since this is a list and is always sorted in index order, when 1 item is delted, all items above
        'it get shifted down 1.  this routine takes care of that by smiply checking if an object is in the current group
        'with the tag of the last object(so when delting pipe 5 for example, it is looking for pipe 5 to see if it is in
        ' the current group.  if so, it change the reference in the list to index 321 from array index 322.
        Dim tag As Integer
        Dim REPLACEME, i As Integer

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                If MaxPipeIndex = 0 Then Return
                tag = PipeObj(MaxPipeIndex).Number
                For i = 1 To mvarNumPipes
                    If tag = mvarPipeTags(i) Then
                        REPLACEME = i
                        Exit For
                    End If
                Next i
                If REPLACEME > 0 Then mvarPipeIndices(REPLACEME) = DeletedObjIndex
            Case objtypesEnum.objtypeJct
                If MaxJctIndex = 0 Then Return
                tag = JctObj(MaxJctIndex).Number
                For i = 1 To mvarNumJcts
                    If tag = mvarJctTags(i) Then
                        REPLACEME = i
                        Exit For
                    End If
                Next i
                If REPLACEME > 0 Then mvarJctIndices(REPLACEME) = DeletedObjIndex


            Case Else
                ' nothing to do as other objects are not stored in groups
        End Select


    End Sub
    ''' <summary>
    ''' Sets the cached registry index for the entry with ObjTag. An unknown tag or any other object
    ''' type changes nothing, and Changed is not set.
    ''' </summary>
    Friend Sub UpdateGroupObjIndex(ObjType As objtypesEnum, ObjTag As Integer, ObjRegistryIndex As Integer)
        Dim REPLACEME As Integer = 0
        Dim i As Integer

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                For i = 1 To mvarNumPipes
                    If ObjTag = mvarPipeTags(i) Then
                        REPLACEME = i
                        Exit For
                    End If
                Next i
                If REPLACEME > 0 Then mvarPipeIndices(REPLACEME) = ObjRegistryIndex
            Case objtypesEnum.objtypeJct
                For i = 1 To mvarNumJcts
                    If ObjTag = mvarJctTags(i) Then
                        REPLACEME = i
                        Exit For
                    End If
                Next i
                If REPLACEME > 0 Then mvarJctIndices(REPLACEME) = ObjRegistryIndex

            Case Else
                ' nothing to do as other objects are not stored in groups
        End Select

    End Sub
    ''' <summary>
    ''' After this call, UnDeleteObj can no longer restore members removed earlier.
    ''' </summary>
    Friend Sub ClearDeletedObjs()
        ' called when a workunit is saved.  clears the deleted object list
        mvarDeletedPipes.Clear()
        mvarDeletedJcts.Clear()
    End Sub
    ''' <summary>
    ''' Restores only tags recorded through StoreInDeletedList. The tag is re-inserted in sorted
    ''' position with a freshly looked-up index, and it is then dropped from the deleted list.
    ''' </summary>
    Friend Sub UnDeleteObj(ObjType As objtypesEnum, UnDeletedTag As Integer)
        Select Case ObjType
            Case objtypesEnum.objtypePipe
                If mvarDeletedPipes.Contains(UnDeletedTag) Then
                    AddPipe(UnDeletedTag)
                    mvarDeletedPipes.Remove(UnDeletedTag)
                End If
            Case objtypesEnum.objtypeJct
                If mvarDeletedJcts.Contains(UnDeletedTag) Then
                    AddJct(UnDeletedTag)
                    mvarDeletedJcts.Remove(UnDeletedTag)
                End If
        End Select
    End Sub

#End Region




End Class
