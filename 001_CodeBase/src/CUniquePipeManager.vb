''' <summary>
''' Unique pipes are stored 1-based and matched by the MST string from BuildMSTString.
''' </summary>
Friend Class CUniquePipeManager
    Private mvarNumUniquePipes As Integer
    Private mvarUniquePipe() As CUniquePipe

    ''' <summary>
    ''' Linear search from StartAt. Returns the first match, or 0 when there is none.
    ''' </summary>
    Public Function GetUniquePipeIndex(ByRef MSTString As String, ByRef StartAt As Integer) As Integer

        If EXE_Mode = True Then On Error Resume Next

        GetUniquePipeIndex = 0
        For i As Integer = StartAt To mvarNumUniquePipes
            If mvarUniquePipe(i).MSTString = MSTString Then
                GetUniquePipeIndex = i
                Exit For
            End If
        Next i
    End Function

    Public ReadOnly Property NumUniquePipes() As Integer
        'returns the number of unique pipes
        Get
            NumUniquePipes = mvarNumUniquePipes
        End Get
    End Property

    Default Public ReadOnly Property UniquePipe(ByVal Index As Integer) As CUniquePipe
        'Index = index of an item in the UniquePipe collection
        'returns a UniquePipe object based on the Index number
        Get
            If EXE_Mode = True Then On Error Resume Next
            If Index > 0 And Index <= mvarNumUniquePipes Then
                UniquePipe = mvarUniquePipe(Index)
            End If
        End Get

    End Property

    ''' <summary>
    ''' The unique pipe Index under the names the sizing code uses (Item, Unique); the same as UniquePipe.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Index As Integer) As CUniquePipe
        Get
            Item = UniquePipe(Index)
        End Get
    End Property

    Public ReadOnly Property Unique(ByVal Index As Integer) As CUniquePipe
        Get
            Unique = UniquePipe(Index)
        End Get
    End Property
    Private Sub Class_Initialize_Renamed()
        mvarNumUniquePipes = 0
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        Dim i As Integer
        For i = mvarNumUniquePipes To 1 Step -1
            mvarUniquePipe(i) = Nothing
        Next i
        Erase mvarUniquePipe

        mvarNumUniquePipes = 0

    End Sub

    Public Function AddPipe(ByRef MatName As String, ByRef MatSize As String, ByRef MatType As String, ByRef PipeNumber As Integer, ByRef PipeIndex As Integer) As Integer
        'adds a pipe to the unique pipe collection
        'and returns the index number of the added pipe
        'if something goes wrong during adding the pipe then
        'the result of AddPipe is 0
        Dim CostError As Integer 'error found in the given pipe cost data
        Dim MSTPtr As String 'MSTPointer
        Dim CC As Integer 'DBDesc string array pointer
        Dim uu As Integer 'unique pipe collection index pointer
        Dim kk As Integer 'pipe number of the unique pipe
        Dim ii As Integer 'size range index pointer
        Dim vCostDBs() As String
        Dim k As CPipe 'pipe object pointer
        Dim i As Integer 'cost DB definition pointer
        Dim Str_Renamed As String 'temp variable

        If EXE_Mode = True Then On Error Resume Next

        'convert the MST to some unique ID
        MSTPtr = BuildMSTString(MatName, MatSize, MatType)

        'get the uniquepipe index and number and figure out which cost DBs to add to it
        uu = -1
        CC = 1
        Do While uu < 0
            uu = GetUniquePipeIndex(MSTPtr, CC)
            CC = uu + 1

            ' For a negative pipe number, -PipeNumber indexes PipeSizeRange, and that range's cost
            ' DBs are used. Otherwise they come from PipeObj(PipeIndex). For an existing unique
            ' pipe the lists are merged, and AddCostDB drops duplicates.
            If PipeNumber < 0 And uu > 0 Then
                ii = -PipeNumber
                'add the unique cost DBs
                With PipeSizeRange(ii)
                    For i = 1 To .NumCostDBsUsed
                        UniquePipe(uu).AddCostDB(.CostDBDesc(i))
                    Next i
                End With
            ElseIf uu > 0 Then
                k = PipeObj(PipeIndex)
                For i = 1 To k.NumCostDBsUsed
                    UniquePipe(uu).AddCostDB(k.CostDBDesc(i))
                Next i
                k = Nothing
            End If
        Loop

        'add a UniquePipe object to uniquepipe collection
        If uu = 0 Then
            ' A new unique pipe gets the same cost DBs, and its mass per foot is computed once, at
            ' creation.
            mvarNumUniquePipes = mvarNumUniquePipes + 1
            ReDim Preserve mvarUniquePipe(mvarNumUniquePipes)
            mvarUniquePipe(mvarNumUniquePipes) = New CUniquePipe
            uu = mvarNumUniquePipes

            'add all the cost DB descriptions to the unique Cost Manager object
            With UniquePipe(mvarNumUniquePipes)
                If PipeNumber < 0 Then
                    ii = -PipeNumber
                    For i = 1 To PipeSizeRange(ii).NumCostDBsUsed
                        .AddCostDB(PipeSizeRange(ii).CostDBDesc(i))
                    Next i
                Else
                    For i = 1 To PipeObj(PipeIndex).NumCostDBsUsed
                        .AddCostDB(PipeObj(PipeIndex).CostDBDesc(i))
                    Next i
                End If

                'copy all the cost DB's of the pipe pipe into the unique pipe so that the unique pipe has all
                'the cost DB's of all pipes of the same size
                .SetMassValue(MatName, MatSize, MatType)
            End With
        End If
        'add the UniquePipe object to the uniquepipe collection
        CostError = mvarUniquePipe(uu).AddPipe(MSTPtr, MatName, MatSize, MatType, PipeNumber)
        ' Returns the unique pipe index, or 0 when adding the pipe reports an error.
        If CostError > 0 Then
            AddPipe = 0
        Else
            AddPipe = uu
        End If

    End Function
    ''' <summary>
    ''' Drops the references and resets the count. The array keeps its size until the next AddPipe
    ''' resizes it.
    ''' </summary>
    Public Sub Clear()

        If EXE_Mode = True Then On Error Resume Next
        Dim uu As Integer
        For uu = mvarNumUniquePipes To 1 Step -1
            mvarUniquePipe(uu) = Nothing
        Next uu

        mvarNumUniquePipes = 0
    End Sub
End Class
