''' <summary>
''' There is one entry per distinct material, size and type combination. The pipe number, cost DB,
''' cost item and add loss ID arrays are each 1-based with slot 0 unused, and each has its own
''' count.
''' </summary>
Friend Class CUniquePipe
    Public MSTString As String 'contains the unique MST String = Material + Size + Type
    Public MaterialName As String 'contains the MatName only
    Public MaterialSize As String 'contains the MatSize only
    Public MaterialType As String 'contains the MatType only
    Public PipeOptimized As Boolean 'True if the pipe is optimized in one of the pipe runs
    Public CostDataAvailable As Boolean
    Private mvarNumCostDBsUsed As Integer 'number of cost DBs used for this unique pipe
    Private mvarCostDBDesc() As String 'cost database name that was used to construct the cost items of the unique pipe
    Private mvarNumPipes As Integer 'NumPipes contains the NumPipes collection
    Private mvarPipeNumbers() As Integer 'array (1 to NumPipes) containing the Pipe Numbers of pipes having the same unique PipeMST string
    Private mvarNumCostItems As Integer 'number of cost items in the cost collection
    Private mvarCostItem() As CCostItem 'cost collection
    Public LbmMassPerFt As Single 'mass per ft of this unique pipe [lbm/ft]
    Private mvarNumAddLossIDs As Integer 'number of add loss ID's assigned to this pipe
    Private mvarAddLossID() As Integer 'array (01 to mvarNumAddLossIDs) of Add Loss ID numbers assigned to this unique pipe

    ''' <summary>
    ''' "%ALL%" replaces the whole list with one entry. While the list holds only "%ALL%", other
    ''' names are ignored. Other names are added once each.
    ''' </summary>
    Public Sub AddCostDB(ByRef DBDesc As String)
        Dim uu As Integer
        Dim i As Integer

        'check if the database already exists
        If DBDesc = "%ALL%" Then
            'Add only '%ALL%' and delete all previous entries
            mvarNumCostDBsUsed = 1
            ' Resizing to one slot keeps slot 1 and drops any later entries.
            ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
            mvarCostDBDesc(mvarNumCostDBsUsed) = DBDesc
        Else
            'keep only the '%ALL%' string if it is already set
            If mvarNumCostDBsUsed = 1 Then
                If mvarCostDBDesc(1) = "%ALL%" Then
                    GoTo FinishUp
                Else
                    ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
                End If
            End If

            uu = 0
            For i = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(i) = DBDesc Then
                    uu = i
                    Exit For
                End If
            Next i

            'add a new costDB string into the Cost_DB_Desc array
            If uu = 0 Then
                mvarNumCostDBsUsed = mvarNumCostDBsUsed + 1
                ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
                mvarCostDBDesc(mvarNumCostDBsUsed) = DBDesc
            End If
        End If
FinishUp:

    End Sub

    Public Function IsAllCostDBsSelected() As Boolean
        'returns true if ALL cost DBs are used
        If mvarNumCostDBsUsed = 1 Then
            If mvarCostDBDesc(1) = "%ALL%" Then
                IsAllCostDBsSelected = True
            Else
                IsAllCostDBsSelected = False
            End If
        Else
            IsAllCostDBsSelected = False
        End If
    End Function

    Public Function IsCostDBUsed(ByRef DBDesc As String) As Boolean
        'returns true if the a cost DB name exists in the list or the all option.
        Dim uu As Integer
        Dim i As Integer

        ' A list holding only "%ALL%" counts as using every database name.
        If IsAllCostDBsSelected() Then
            uu = 1
        Else
            'check if the database already exists
            uu = 0
            For i = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(i) = DBDesc Then
                    uu = i
                    Exit For
                End If
            Next i
        End If

        If uu > 0 Then
            IsCostDBUsed = True
        Else
            IsCostDBUsed = False
        End If
    End Function

    Public Sub RemoveCostDB(ByRef DBDesc As String)
        Dim kk, i As Integer

        kk = 0
        For i = 1 To mvarNumCostDBsUsed
            If mvarCostDBDesc(i) = DBDesc Then
                kk = i
                Exit For
            End If
        Next i

        'remove the costDB string from the Cost_DB_Desc array
        If kk > 0 Then
            ' The last entry fills the gap, so order is not kept: removing A from A, B, C leaves
            ' C, B.
            mvarCostDBDesc(kk) = mvarCostDBDesc(mvarNumCostDBsUsed)
            mvarNumCostDBsUsed = mvarNumCostDBsUsed - 1
            ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
        End If

    End Sub

    Public Sub ClearAllCostDBs()

        'clear all cost DBs
        mvarNumCostDBsUsed = 0
        Erase mvarCostDBDesc

    End Sub

    ''' <summary>
    ''' An out-of-range index returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property CostDBDesc(ByVal Index As Integer) As String
        'returns the name of a cost DB used
        Get
            If Index > 0 And Index <= mvarNumCostDBsUsed Then
                CostDBDesc = mvarCostDBDesc(Index)
            End If
        End Get
    End Property
    Public ReadOnly Property NumCostDBsUsed() As Integer
        'number of cost dbs used
        Get
            NumCostDBsUsed = mvarNumCostDBsUsed
        End Get
    End Property

    Public ReadOnly Property AddLossID(ByVal Index As Integer) As Integer
        'returns a specific add loss ID
        Get
            If Index > 0 And Index <= mvarNumAddLossIDs Then
                AddLossID = mvarAddLossID(Index)
            End If
        End Get
    End Property

    Public Property CostItem(ByVal Index As Integer) As CCostItem
        'returns a specific cost item object of the pipe
        Get
            If EXE_Mode = True Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostItems Then
                CostItem = mvarCostItem(Index)
            End If
        End Get
        Set(ByVal Value As CCostItem)
            If EXE_Mode = True Then On Error Resume Next
            If Index > 0 And Index <= mvarNumCostItems Then
                mvarCostItem(Index) = Value
            End If
        End Set
    End Property


    Public ReadOnly Property NumAddLossIDs() As Integer
        'returns the number of additional loss ID's assigned to this unique pipe
        Get
            NumAddLossIDs = mvarNumAddLossIDs
        End Get
    End Property

    Public ReadOnly Property NumCostItems() As Integer
        'returns the number of cost items for the unique pipe
        Get
            NumCostItems = mvarNumCostItems
        End Get
    End Property

    Public ReadOnly Property NumPipes() As Integer
        'returns the number of pipes in the pipe collection
        Get
            NumPipes = mvarNumPipes
        End Get
    End Property

    Public ReadOnly Property PipeNumber(ByVal Index As Integer) As Integer
        'returns the pipe numbnumber of a pipe in the pipe collection
        'Pipe number = index of the pipe number (1 to numpipes)
        Get
            If EXE_Mode = True Then On Error Resume Next
            If Index > 0 And Index <= mvarNumPipes Then
                PipeNumber = mvarPipeNumbers(Index)
            Else
                PipeNumber = 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the 1-based position of the ID, whether it was already listed or just added.
    ''' </summary>
    Public Function AddNewAddLossID(ByRef NewID As Integer) As Integer
        Dim uu, i As Integer

        'Adds a new additional add  loss coefficient loss ID from a fitting object

        If EXE_Mode = True Then On Error Resume Next

        'check if the additional loss ID is already in the additional loss assigned ID array
        uu = 0
        For i = 1 To mvarNumAddLossIDs
            If mvarAddLossID(i) = NewID Then
                uu = i
                Exit For
            End If
        Next i

        If uu = 0 Then
            'add a new add loss ID to the pipe add loss coefficient
            mvarNumAddLossIDs = mvarNumAddLossIDs + 1
            ReDim Preserve mvarAddLossID(mvarNumAddLossIDs)
            mvarAddLossID(mvarNumAddLossIDs) = NewID
            uu = mvarNumAddLossIDs
        End If

        'return the index in the unique pipe array (of mvarAddLossID)
        AddNewAddLossID = uu
    End Function


    Public Function AddPipe(ByRef LocalMSTString As String, ByRef MatName As String, ByRef MatSize As String, ByRef MatType As String, ByRef PipeNumber As Integer) As Integer
        Dim i As Integer
        Dim IsUnique As Boolean 'True if the pipe number already exists

        If EXE_Mode = True Then On Error Resume Next

        'check if the pipe number already exists
        IsUnique = False
        ' IsUnique becomes True when the pipe number is already listed, so each number is stored
        ' only once.
        For i = 1 To mvarNumPipes
            If mvarPipeNumbers(i) = PipeNumber Then
                IsUnique = True
                Exit For
            End If
        Next i
        If Not IsUnique Then
            'add a new pipe number
            mvarNumPipes = mvarNumPipes + 1
            ReDim Preserve mvarPipeNumbers(mvarNumPipes)
            mvarPipeNumbers(mvarNumPipes) = PipeNumber
        End If

        'get the unique id of the pipe and add it to array
        MSTString = LocalMSTString
        MaterialName = MatName
        MaterialSize = MatSize
        MaterialType = MatType
        ' A negative pipe number stands for a size range and marks this unique pipe as optimized.
        ' The flag is never cleared here.
        If PipeNumber < 0 Then PipeOptimized = True

    End Function

    ''' <summary>
    ''' MSTString holds one leading character, then the material number, "S", the size number, "T"
    ''' and the type number. For "x3S12T2", parts 1, 2 and 3 give 3, 12 and 2.
    ''' </summary>
    Public Function GetMSTPartIndex(ByRef PartLocation As Integer) As Integer
        Dim FirstChar As Integer
        Dim LastChar As Integer

        If EXE_Mode = True Then On Error Resume Next
        If PartLocation = 1 Then
            FirstChar = 2
            LastChar = InStr(MSTString, "S") - FirstChar
        ElseIf PartLocation = 2 Then
            FirstChar = InStr(MSTString, "S") + 1
            LastChar = InStr(MSTString, "T") - FirstChar
        ElseIf PartLocation = 3 Then
            FirstChar = InStr(MSTString, "T") + 1
            LastChar = Len(MSTString) - FirstChar + 1
        End If

        GetMSTPartIndex = CInteger((Mid(MSTString, FirstChar, LastChar)), False)
    End Function


    Public Sub SetMassValue(ByRef MatName As String, ByRef MatSize As String, ByRef MatType As String) 'set the lbm mass per ft of the selected unique pipe
        Dim MatNumber As Integer
        Dim PipeSizeNumber As Integer
        Dim PipeTypeNumber As Integer
        Dim ComputedArea As Single
        Dim ComputedWardDensity As Single
        Dim InsideDiameterFeet As Single
        Dim WardDensityUnits As String

        If EXE_Mode = True Then On Error Resume Next

        ComputedArea = 0
        ComputedWardDensity = 0
        ' All three numbers must be positive for the pipe to exist in the material database;
        ' otherwise the mass is 0.
        Call GetPipeMST(MatName, MatSize, MatType, MatNumber, PipeSizeNumber, PipeTypeNumber)

        'compute the weight per ft only if the pipe exists in the database
        If MatNumber > 0 And PipeSizeNumber > 0 And PipeTypeNumber > 0 Then

            'get the ward density value and units
            WardDensityUnits = PipeMaterialList(MatNumber).PropertyUnits(0)
            ' When the density units are unknown the density stays 0, so the mass also comes out
            ' 0.
            If UnitsExist(WardDensityUnits) Then
                'convert the ward density to lbm/ft3
                ComputedWardDensity = (PipeMaterialList(MatNumber).CurveFitConstant(0, 0) * Convert_To_lbm_ft3(WardDensityUnits))
            End If

        Else
            'set to 0 because unique pipe is not in database
            LbmMassPerFt = 0
            Exit Sub
        End If

        ' Area in ft2 times density in lbm/ft3 gives lbm/ft. Other geometry codes leave the area,
        ' and so the mass, at 0.
        Select Case PipeMaterialList(MatNumber).Geometry
            Case 0 'cylindrical pipe
                With PipeMaterialList(MatNumber).PipeSize(PipeSizeNumber).PipeType(PipeTypeNumber)
                    'compute the inside diameter [Rankin [1988] Appendix B]
                    InsideDiameterFeet = .ID * Convert_To_Feet(.IDUnits)
                    ' This is the wall cross-section of a ring: pi/4 times the outer diameter
                    ' squared minus the inside diameter squared, where outer = inside + 2 x wall.
                    ' For a 1 ft inside diameter and a 0.05 ft wall: 0.7854 x (1.21 - 1) = 0.165
                    ' ft2.
                    ComputedArea = 0.785398175 * ((InsideDiameterFeet + (2 * .WallThicknessFeet)) ^ 2 - InsideDiameterFeet ^ 2)
                End With
            Case 4 'rectangular conduit
                With PipeMaterialList(MatNumber).PipeSize(PipeSizeNumber).PipeType(PipeTypeNumber)
                    ' This is the wall cross-section of a rectangle with inner sides a and b and
                    ' wall t: (a+2t)(b+2t) - ab = 2at + 2bt + 4t2. For a = 1, b = 2 and t = 0.1
                    ' ft: 0.2 + 0.4 + 0.04 = 0.64 ft2.
                    ComputedArea = (2 * .NonCylinder1 * Convert_To_Feet(.NonCylinder1Units) * .WallThicknessFeet) + (2 * .NonCylinder2 * Convert_To_Feet(.NonCylinder2Units) * .WallThicknessFeet) + (4 * .WallThicknessFeet ^ 2)
                End With
        End Select
        'compute the weight of the pipe [lbm/ft]
        LbmMassPerFt = ComputedArea * ComputedWardDensity
    End Sub

    Private Sub Class_Initialize_Renamed()

        mvarNumPipes = 0
        PipeOptimized = False
        CostDataAvailable = False
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        If EXE_Mode = True Then On Error Resume Next

        Erase mvarPipeNumbers

        Dim i As Integer
        For i = 1 To mvarNumCostItems
            mvarCostItem(i) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Without AllowOnlyUniqueCosts, every item is appended, even with a repeated CostID. With it,
    ''' an item whose CostID is already listed replaces that entry in place.
    ''' </summary>
    Public Sub AddCost(ByRef LocalCostItem As CCostItem, Optional ByRef AllowOnlyUniqueCosts As Boolean = False)
        'Adds a cost item to the unique pipe object.  This cost
        'item can be unique or added to another cost item.

        Dim uu As Integer
        Dim xx As Integer

        If EXE_Mode = True Then On Error Resume Next
        uu = 0
        If AllowOnlyUniqueCosts = True Then
            'only add unique cost item ID's to the cost item array
            For xx = 1 To mvarNumCostItems
                If mvarCostItem(xx).CostID = LocalCostItem.CostID Then
                    uu = xx
                    Exit For
                End If
            Next xx
        End If

        If uu = 0 Then
            'add a new cost item to the cost item collection
            mvarNumCostItems = mvarNumCostItems + 1
            ReDim Preserve mvarCostItem(mvarNumCostItems)
            mvarCostItem(mvarNumCostItems) = LocalCostItem
        Else
            mvarCostItem(uu) = LocalCostItem
        End If
    End Sub

End Class
