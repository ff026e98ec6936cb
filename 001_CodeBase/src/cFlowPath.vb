''' <summary>
''' Records an ordered route of pipes and the junctions between them, storing each element's tag
''' alongside the index that PipeIndexFromTag or JctIndexFromTag resolves for it. AddPipe and AddJct
''' append to 1-based arrays, and AddPipe also adds up the route's length from PipeObj. The position
''' accessors return 0 instead of failing when a position is out of range. The junction accessors
''' and ReverseObjects expect one more junction than pipes, so junctions should be added to match
''' before the last junction is read or the route is reversed. A separate common pipe keeps its own
''' tag and resolved index.
''' </summary>
Friend Class cFlowPath
    'rows of pipes, with rows of junctions
    Private mvarNumPipes As Integer
    Private mvarNumJcts As Integer
    Private mvarPipeTag() As Integer
    Private mvarJctTag() As Integer
    Private mvarPipeIndex() As Integer
    Private mvarJctIndex() As Integer
    ''' <summary>
    ''' Running total of LengthTotalFeet over the added pipes that resolved to an index; only Clear
    ''' resets it, and ReverseObjects leaves it alone because order does not change a sum.
    ''' </summary>
    Private mvarPathLengthFeet As Single
    Public FlowPathLengthFeetOffSet As Single
    ''' <summary>
    ''' Set through PipeTagCommon, which keeps mvarPipeIndexCommon in step with it.
    ''' </summary>
    Private mvarPipeTagCommon As Integer
    Private mvarPipeIndexCommon As Integer
    Public Selected As Boolean
    Public GroupName As String
    '----------------------------------------------------------------------------------------
    Public Sub AddPipe(ByRef PipeTag As Integer)
        mvarNumPipes = mvarNumPipes + 1
        ' ReDim Preserve grows both arrays by one and keeps earlier entries; element 0 is never
        ' filled, so positions run 1 to NumPipes, e.g. the third pipe lands in slot 3 of arrays
        ' with upper bound 3.
        ReDim Preserve mvarPipeTag(mvarNumPipes)
        ReDim Preserve mvarPipeIndex(mvarNumPipes)

        mvarPipeTag(mvarNumPipes) = PipeTag

        Dim PipeIndex As Integer
        PipeIndex = PipeIndexFromTag(PipeTag)

        mvarPipeIndex(mvarNumPipes) = PipeIndex
        ' An index of 0 or less means the tag did not resolve, so that pipe is recorded but adds
        ' no length; pipes of 100 and 250 feet give 350.
        If PipeIndex > 0 Then
            With PipeObj(PipeIndex)
                mvarPathLengthFeet = mvarPathLengthFeet + .LengthTotalFeet
            End With
        End If
    End Sub
    '----------------------------------------------------------------------------------------
    Public Sub AddJct(ByRef JctTag As Integer)
        mvarNumJcts = mvarNumJcts + 1
        ReDim Preserve mvarJctTag(mvarNumJcts)
        ReDim Preserve mvarJctIndex(mvarNumJcts)

        mvarJctTag(mvarNumJcts) = JctTag

        Dim JctIndex As Integer
        ' Junctions carry no length, so only the tag and its resolved index are stored.
        JctIndex = JctIndexFromTag(JctTag)
        mvarJctIndex(mvarNumJcts) = JctIndex
    End Sub
    '----------------------------------------------------------------------------------------
    Public Sub Clear()
        mvarNumPipes = 0
        mvarNumJcts = 0
        ' Setting the arrays to Nothing is enough, since the next AddPipe or AddJct ReDim Preserve
        ' builds them afresh; Selected and GroupName are not reset here.
        mvarPipeTag = Nothing
        mvarJctTag = Nothing
        mvarPipeIndex = Nothing
        mvarJctIndex = Nothing
        mvarPathLengthFeet = 0
        FlowPathLengthFeetOffSet = 0
        mvarPipeTagCommon = 0
        mvarPipeIndexCommon = 0
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        mvarNumPipes = 0
        mvarNumJcts = 0
        mvarPipeTagCommon = 0
        mvarPipeIndexCommon = 0
        mvarPathLengthFeet = 0
        Selected = False
    End Sub
    ''' <summary>
    ''' Defaults are set through Class_Initialize_Renamed.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    '----------------------------------------------------------------------------------------
    Default Public ReadOnly Property PipeTag(ByVal Index As Integer) As Integer
        Get
            If Index >= 1 And Index <= NumPipes Then
                PipeTag = mvarPipeTag(Index)
            Else
                PipeTag = 0
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property PipeIndex(ByVal Index As Integer) As Integer
        Get
            If Index >= 1 And Index <= NumPipes Then
                PipeIndex = mvarPipeIndex(Index)
            Else
                PipeIndex = 0
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property JctTag(ByVal Index As Integer) As Integer
        Get
            ' The bound comes from NumPipes, not NumJcts, so this relies on at least NumPipes + 1
            ' junctions having been added; with 3 pipes the junction positions are 1 to 4.
            If Index >= 1 And Index <= NumPipes + 1 Then
                JctTag = mvarJctTag(Index)
            Else
                JctTag = 0
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property JctIndex(ByVal Index As Integer) As Integer
        Get
            If Index >= 1 And Index <= NumPipes + 1 Then
                JctIndex = mvarJctIndex(Index)
            Else
                JctIndex = 0
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    'read only properties
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property NumPipes() As Integer
        Get
            NumPipes = mvarNumPipes
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property NumJcts() As Integer
        Get
            NumJcts = mvarNumJcts
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property PathLengthFeet() As Single
        Get
            PathLengthFeet = mvarPathLengthFeet
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property PipeTagFirst() As Integer
        Get
            If mvarNumPipes >= 1 Then
                PipeTagFirst = PipeTag(1)
            Else
                PipeTagFirst = 0
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property PipeIndexFirst() As Integer
        Get
            If mvarNumPipes >= 1 Then
                PipeIndexFirst = PipeIndex(1)
            Else
                PipeIndexFirst = 0
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property PipeTagLast() As Integer
        Get
            If mvarNumPipes >= 1 Then
                PipeTagLast = PipeTag(mvarNumPipes)
            Else
                PipeTagLast = 0
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property PipeIndexLast() As Integer
        Get
            If mvarNumPipes >= 1 Then
                PipeIndexLast = PipeIndex(mvarNumPipes)
            Else
                PipeIndexLast = 0
            End If
        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public Property PipeTagCommon() As Integer
        Get
            PipeTagCommon = mvarPipeTagCommon
        End Get
        Set(ByVal Value As Integer)
            mvarPipeTagCommon = Value
            ' The index is looked up once here and is not refreshed later, so it holds whatever
            ' PipeIndexFromTag returned at the time of setting.
            mvarPipeIndexCommon = PipeIndexFromTag(mvarPipeTagCommon)
        End Set
    End Property
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property PipeIndexCommon() As Integer
        Get
            PipeIndexCommon = mvarPipeIndexCommon

        End Get
    End Property
    '----------------------------------------------------------------------------------------
    Public Sub ReverseObjects()
        ' An empty route has nothing to flip, and its junction arrays are left as they are.
        If NumPipes = 0 Then Exit Sub
        Dim VarRowTemp() As Integer
        Dim VarRow As Integer
        Dim iCol As Integer
        ' The tags are copied out first because writing into the same array while reading it would
        ' overwrite entries not yet moved.
        ReDim VarRowTemp(NumPipes)
        'shift pipes
        For iCol = 1 To NumPipes
            VarRowTemp(iCol) = mvarPipeTag(iCol)
        Next iCol

        ' VarRow counts down while iCol counts up, so with 3 pipes the tag in slot 1 goes to slot
        ' 3, slot 2 stays, and slot 3 goes to slot 1.
        VarRow = NumPipes

        For iCol = 1 To NumPipes
            mvarPipeTag(VarRow) = VarRowTemp(iCol)
            ' Indexes are looked up again from the moved tags rather than swapped alongside them.
            mvarPipeIndex(VarRow) = PipeIndexFromTag(mvarPipeTag(VarRow))
            VarRow = VarRow - 1
        Next iCol
        'shift junctions
        ReDim VarRowTemp(NumPipes + 1)
        For iCol = 1 To NumPipes + 1
            VarRowTemp(iCol) = mvarJctTag(iCol)
        Next iCol

        VarRow = NumPipes + 1

        For iCol = 1 To NumPipes + 1
            mvarJctTag(VarRow) = VarRowTemp(iCol)
            mvarJctIndex(VarRow) = JctIndexFromTag(mvarJctTag(VarRow))
            VarRow = VarRow - 1
        Next iCol
    End Sub
End Class
