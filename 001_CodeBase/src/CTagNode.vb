Option Strict Off
Option Explicit On

''' <summary>
''' Each entry of mvarTagScenario is a scenario path. A "*!" prefix marks the tag as deleted in that
''' scenario while keeping the entry, so NumScenarios counts deleted entries too and NumDeleted is
''' the part of them so marked. The list is 1-based and index 0 is unused.
''' </summary>
Friend Class CTagNode
    'Class CTagNode

    'Used to store Junction and Pipe Tag information

    'Contains an array of all scenarios in which this pipe/jct tag is
    'present.  An item is added to this array whenever the user creates
    'a new child scenario or adds a previously constructed unique object
    'to a set (junction/pipe data links to a child scenario then links
    'to the modified tag). The user can also delete items from this array
    'when they delete an object from a scenario. Items can only be added to
    'this array when creating a scenario, so objects should be added  ONLY by
    '1) scratch pad, child scenario creation
    '2) Object Definitions Dialog - Define New Objects
    '3) GUI - When user has chosen to un-delete a piece of data

    Public TagNumber As Integer   'A unique number assigned to an object by the tag register (counter)
    Public ObjJctType As Integer  'Pipe or junction type enumeration , tags can be re-used for different jct types
    Public NextTagIndex As Integer  'List of availible (unused) tags (addr of next availible tag)
    Public PreviousTagIndex As Integer 'used during a re-sort of the tag registers
    Public WorkspaceSector As Integer  'workspace sector number of the referenced database object (objectindex)
    Public WorksapceLabelSector As Integer 'workspace sector number of the drawing label object (labelobjectindex)

    Private mvarNumScenarios As Integer
    Private mvarNumDeleted As Integer

    Private mvarTagScenario() As String   'fullpath of child scenario in which this tag is found

    ''' <summary>
    ''' Only an unmarked entry matches, so a tag deleted in the original scenario is not carried
    ''' into the new one.
    ''' </summary>
    Public Sub DuplicateScenarioTags(ByRef OriginalScenarioPath As String, ByRef NewScenarioPath As String)
        'adds new scenarios tags to this tag object
        'used when a new scenario is created, and
        'any time a new tag is created, and or added
        If EXE_Mode Then On Error Resume Next
        '
        Dim I As Integer
        '
        For I = 1 To mvarNumScenarios
            If mvarTagScenario(I) = OriginalScenarioPath Then
                AddScenario(NewScenarioPath)
                Exit For
            End If
        Next I
    End Sub

    ''' <summary>
    ''' A "*!" entry never equals the plain current path, so a tag deleted in the current scenario
    ''' reports False.
    ''' </summary>
    Public Function IsTagInCurrentScenario() As Boolean
        'determines if this tag is a member of the current scenario
        'originaly used for a wye fitting in a zone, and getting the parent junction index
        If EXE_Mode Then On Error Resume Next
        '
        Dim I As Integer
        Dim CurrentPath As String
        '
        CurrentPath = ScenarioMgr.CurrentPathName
        For I = 1 To mvarNumScenarios
            If mvarTagScenario(I) = CurrentPath Then
                IsTagInCurrentScenario = True
                Exit Function
            End If
        Next I
        IsTagInCurrentScenario = False
        '
    End Function

    Public Function IsTagUsedInAParentScenario(ByRef ScenarioPathName As String) As Boolean
        'used only in rawdata delete call to determine if rawdata needs to be stored/added
        If EXE_Mode Then On Error Resume Next
        '
        Dim I As Integer
        '
        IsTagUsedInAParentScenario = False
        'the path of the tag
        'will need to be checked against all parents until we hit the root
        For I = 1 To mvarNumScenarios
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioPathName, mvarTagScenario(I)) Then
                IsTagUsedInAParentScenario = True
                Exit Function
            End If
        Next I
        '
    End Function

    ''' <summary>
    ''' A listed, unmarked path gets the prefix. Otherwise a marked entry is added, so the deletion
    ''' is still recorded for a scenario that never listed the tag.
    ''' </summary>
    Public Sub SetAsDeleted(ByRef ScenarioPathName As String)
        If EXE_Mode Then On Error Resume Next
        '
        Dim Index As Integer
        Dim DelCheck As Boolean
        Dim TempPath As String
        '
        DelCheck = False
        For Index = 1 To mvarNumScenarios
            If mvarTagScenario(Index) = ScenarioPathName Then
                If Left(mvarTagScenario(Index), 2) <> "*!" Then
                    'if not deleted alreay
                    mvarTagScenario(Index) = "*!" & mvarTagScenario(Index)
                    mvarNumDeleted = mvarNumDeleted + 1
                    DelCheck = True
                    Exit For
                End If
            ElseIf mvarTagScenario(Index) = "*!" & ScenarioPathName Then
                'already marked as deleted
                DelCheck = True
                Exit For
            End If
        Next
        '
        If Not DelCheck Then
            TempPath = "*!" & ScenarioPathName
            Call AddScenario(TempPath)
            mvarNumDeleted = mvarNumDeleted + 1
        End If
    End Sub

    ''' <summary>
    ''' Only the first marked entry for the path is restored, and NumDeleted drops by one.
    ''' </summary>
    Public Sub UnmarkTagDeletion(ByRef ScenarioPathName As String)
        If EXE_Mode Then On Error Resume Next
        '
        Dim Index As Integer
        Dim TempPath As String
        '
        TempPath = "*!" & ScenarioPathName
        For Index = 1 To mvarNumScenarios
            If mvarTagScenario(Index) = TempPath Then
                mvarTagScenario(Index) = ScenarioPathName
                mvarNumDeleted = mvarNumDeleted - 1
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Matches the path whether or not it is marked. The last entry is moved into the freed slot
    ''' and the list shrinks by one, so entry order is not kept and only one match is removed.
    ''' </summary>
    Public Sub RemoveScenario(ByRef ScenarioPathName As String)
        'remove items from the MarkEntry array
        'called when a scenario (mvarScenarioPathName) has been deleted
        'called by DeleteTag method in TagNode Colletion
        If EXE_Mode Then On Error Resume Next
        '
        Dim I As Integer
        Dim CheckPath As String
        Dim DeletedFlag As Boolean
        '
        For I = mvarNumScenarios To 1 Step -1
            'check for marked for delete
            If Left(mvarTagScenario(I), 2) = "*!" Then
                CheckPath = Right(mvarTagScenario(I), Len(mvarTagScenario(I)) - 2)
                DeletedFlag = True
            Else
                CheckPath = mvarTagScenario(I)
                DeletedFlag = False
            End If
            If CheckPath = ScenarioPathName Then
                mvarTagScenario(I) = mvarTagScenario(mvarNumScenarios)
                mvarNumScenarios = mvarNumScenarios - 1
                ReDim Preserve mvarTagScenario(mvarNumScenarios)
                If DeletedFlag And mvarNumDeleted > 0 Then
                    mvarNumDeleted = mvarNumDeleted - 1
                End If
                Exit For
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Matching is on the exact string, so "path" and "*!path" count as different entries.
    ''' </summary>
    Public Sub AddScenario(ByRef ScenarioPathName As String)
        'add items to the mScenario array
        If EXE_Mode Then On Error Resume Next
        '
        'add to user-num array
        Dim Index As Integer
        '
        'check for pre-existing values
        For Index = 1 To mvarNumScenarios
            If mvarTagScenario(Index) = ScenarioPathName Then
                Exit Sub
            End If
        Next
        'not found, so add new scenario user to end of array
        mvarNumScenarios = mvarNumScenarios + 1
        ReDim Preserve mvarTagScenario(mvarNumScenarios)
        mvarTagScenario(mvarNumScenarios) = ScenarioPathName
    End Sub

    Public ReadOnly Property NumDeleted() As Integer
        'returns the number of Deleted Items associated with this tag object
        '(in child scenarios)
        Get
            NumDeleted = mvarNumDeleted
        End Get
    End Property

    Public ReadOnly Property NumScenarios() As Integer
        'returns the number of scenarios associated with this tag object
        Get
            NumScenarios = mvarNumScenarios
        End Get
    End Property
    ''' <summary>
    ''' An index outside 1 to NumScenarios returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property TagScenario(ByVal Index As Integer) As String
        'returns the path name of the scenario object
        Get
            If EXE_Mode Then On Error Resume Next
            '
            If Index > 0 And Index <= mvarNumScenarios Then
                TagScenario = mvarTagScenario(Index)
            End If
        End Get
    End Property

    Private Sub Class_Initialize_Renamed()
        TagNumber = 0
        ObjJctType = 0
        NextTagIndex = 0
        PreviousTagIndex = 0
        mvarNumScenarios = 0
        mvarNumDeleted = 0
        ' Sized to 1 so the array exists before the first ReDim Preserve in AddScenario.
        ReDim mvarTagScenario(1)
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Public Sub ClearDeletedChildren(ByRef ObjType As Integer, ByRef ScenarioPathName As String)
        If EXE_Mode Then On Error Resume Next
        '
        Dim I As Integer
        Dim ScenarioObj As CScenario
        '
        For I = 1 To ScenarioMgr.NumScenarios
            ScenarioObj = ScenarioMgr.Scenario(I)
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioObj.FullPath, ScenarioPathName) Then
                Call ScenarioObj.RemoveScenarioJctPipe(ObjType, TagNumber)
                Call RemoveScenario(ScenarioObj.FullPath)
                Call RawDataManager.RemoveAllReferencesOfTag(TagNumber, ObjType, I)
            End If
            '
            ScenarioObj = Nothing
        Next
    End Sub

    Public Sub ChangeChildren(ByRef ObjType As Integer, ByRef ScenarioPathName As String, ByRef NewTag As Integer, ByRef NewIndex As Integer)
        'calle by PIG delete procedure in DataRenumbering
        If EXE_Mode Then On Error Resume Next
        '
        Dim I As Integer
        '
        'NOTE:  in this case, the Pig object should not need to delete pigs..only un-refernce them

        For I = mvarNumScenarios To 1 Step -1
            ' The walk runs backwards because RemoveScenario moves the last entry into the freed
            ' slot, and that entry has already been visited, so none is skipped. ObjType 1 moves
            ' the entry to the junction register and 2 to the pipe register; any other value only
            ' removes it.
            If ScenarioMgr.IsScenarioADescendantOf(mvarTagScenario(I), ScenarioPathName) Then
                'need to change the reference to this object tag to the generic pig/zone tag
                'we know that object is in this scenario, but it may not be in the object changed
                If ObjType = 1 Then
                    JctTagRegister(NewIndex).AddScenario(mvarTagScenario(I))
                ElseIf ObjType = 2 Then
                    PipeTagRegister(NewIndex).AddScenario(mvarTagScenario(I))
                End If
                'remove the old child scenario marker from this object
                RemoveScenario(mvarTagScenario(I))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Types 1 and 2 both add every descendant of the path to this list; other types add nothing.
    ''' AddScenario skips paths already present.
    ''' </summary>
    Public Sub AddChildren(ByRef ObjType As Integer, ByRef ScenarioPathName As String)
        If EXE_Mode Then On Error Resume Next
        '
        Dim I As Integer
        Dim ScenarioObj As CScenario
        '
        For I = 1 To ScenarioMgr.NumScenarios
            ScenarioObj = ScenarioMgr.Scenario(I)
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioObj.FullPath, ScenarioPathName) Then
                If ObjType = 1 Then
                    Call AddScenario(ScenarioObj.FullPath)
                ElseIf ObjType = 2 Then
                    Call AddScenario(ScenarioObj.FullPath)
                End If
            End If
            ScenarioObj = Nothing
        Next
    End Sub

    Public Sub ChangeScenarioName(ByRef OldName As String, ByRef NewName As String)
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer

        For I = 1 To mvarNumScenarios
            If mvarTagScenario(I) = OldName Then
                mvarTagScenario(I) = NewName
                Exit For
            ElseIf mvarTagScenario(I) = "*!" & OldName Then
                mvarTagScenario(I) = "*!" & NewName
                Exit For
            End If
        Next
    End Sub
End Class
