' Keeps a list of constraint parameters in parallel 1-based arrays. Each parameter is stored as an
' index into a shared constraint manager's type pool, plus a value and a units string.
' SetLocalManager must be called before adding, reading, building or copying, because every type
' ID, name and unit-type lookup goes through that manager. ReadDataLine parses one record and
' hands it to AddConstraintParam, which resolves the type against the pool. BuildData writes a
' record back in the same field order, and CopyMeFrom rebuilds this set from another set by
' resolving each parameter again against this set's own manager.
Option Strict Off
Option Explicit On
Friend Class CConstraintSet
    '
    'Description:
    '   This class contains constraint parameters. Many
    '   segments can share the same set.
    '
    'Methods Exposed
    'BuildData() As String
    'ClearConstraintParams()
    'ReadDataLine()
    'CopyMeFrom

    'Local copy of data

    Public SetName As String
    ''' <summary>
    ''' Count of stored parameters and the highest used slot of the three arrays below; slot 0 is
    ''' never used.
    ''' </summary>
    Private mvarNumConstraintParams As Integer
    Private mvarConstraintIndex() As Integer
    Private mvarConstraintValue() As Single
    Private mvarConstraintUnits() As String
    Private mvarLocalConstraintManager As CConstraintManager

    ''' <summary>
    ''' Returns the new 1-based position of the parameter, or 0 when neither the ID nor the name
    ''' matches a pool type, in which case nothing is stored. Duplicates are not checked, so adding
    ''' the same type twice gives two entries.
    ''' </summary>
    Public Function AddConstraintParam(ByRef ParamID As Integer, ByRef ParamName As String, ByRef ParamValue As Single, ByRef ParamUnits As String) As Integer
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim useIndex As Integer
        useIndex = 0
        AddConstraintParam = 0
        ' An ID of zero or less skips the ID search, so the name alone decides the match.
        If ParamID > 0 Then
            With mvarLocalConstraintManager
                For i = 1 To .NumConstraintTypes
                    If .ConstraintType(i) = ParamID Then
                        useIndex = i
                        Exit For
                    End If
                Next i
            End With
        End If
        ' The name search runs only when the ID search found nothing. For example, ParamID 7
        ' absent from the pool but ParamName matching pool entry 3 gives useIndex 3, and BuildData
        ' will later write entry 3's ID rather than 7.
        If useIndex = 0 Then
            With mvarLocalConstraintManager
                For i = 1 To .NumConstraintTypes
                    If .ConstraintTypeName(i) = ParamName Then
                        useIndex = i
                        Exit For
                    End If
                Next i
            End With
        End If
        If useIndex = 0 Then Exit Function

        mvarNumConstraintParams = mvarNumConstraintParams + 1
        ' ReDim Preserve grows each array by one and keeps earlier entries, so the three arrays
        ' stay the same length.
        ReDim Preserve mvarConstraintIndex(mvarNumConstraintParams)
        ReDim Preserve mvarConstraintValue(mvarNumConstraintParams)
        ReDim Preserve mvarConstraintUnits(mvarNumConstraintParams)

        mvarConstraintIndex(mvarNumConstraintParams) = useIndex
        mvarConstraintValue(mvarNumConstraintParams) = ParamValue
        mvarConstraintUnits(mvarNumConstraintParams) = ParamUnits
        AddConstraintParam = mvarNumConstraintParams
    End Function
    ''' <summary>
    ''' An out-of-range index exits before any assignment, so the function returns Nothing. A valid
    ''' record is five spaces followed by type ID, name, value and trimmed units, joined by commas.
    ''' </summary>
    Public Function BuildData(ByRef ParamIndex As Integer) As String
        If EXE_Mode Then On Error Resume Next

        Dim cRecord As String
        Dim ctry As String
        If ParamIndex <= 0 Or ParamIndex > mvarNumConstraintParams Then Exit Function

        cRecord = Space(5) '//This is a nudge over version before TD 228
        ' The ID written is looked up from the pool through the stored index, so it is the pool's
        ' ID and not necessarily the one originally read.
        cRecord = cRecord & CDecimalWrite(ToSTR(mvarLocalConstraintManager.ConstraintType(mvarConstraintIndex(ParamIndex)))) & ","
        ctry = mvarLocalConstraintManager.ConstraintTypeName(mvarConstraintIndex(ParamIndex))
        cRecord = cRecord & ctry & ","
        cRecord = cRecord & CDecimalWrite(ToSTR(mvarConstraintValue(ParamIndex))) & ","
        cRecord = cRecord & Trim(mvarConstraintUnits(ParamIndex))
        BuildData = cRecord
    End Function
    Public Sub ClearConstraintParams()
        If EXE_Mode Then On Error Resume Next

        'This reinitializes data to be an empty constraint set.
        mvarNumConstraintParams = 0
        ' ReDim without Preserve discards all old entries, and the arrays stay allocated with size
        ' 1 even though the count is 0.
        ReDim mvarConstraintIndex(1)
        ReDim mvarConstraintValue(1)
        ReDim mvarConstraintUnits(1)
    End Sub
    ''' <summary>
    ''' Default property of the class. A get outside 1..NumConstraintParams returns 0, and a set
    ''' outside that range is ignored; the other indexed properties follow the same range rule.
    ''' </summary>
    Default Public Property ConstraintIndex(ByVal Index As Integer) As Integer
        ' Caution: this returns the index in the local manager, not this set!
        Get
            If EXE_Mode Then On Error Resume Next

            ConstraintIndex = 0
            If Index > 0 And Index <= mvarNumConstraintParams Then ConstraintIndex = mvarConstraintIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumConstraintParams Then mvarConstraintIndex(Index) = Value
        End Set
    End Property
    Public ReadOnly Property ConstraintType(ByVal Index As Integer) As Integer
        ' This return result is modied by index in the local pool, NOT
        ' the original set index
        Get
            If EXE_Mode Then On Error Resume Next

            ConstraintType = 0
            If Index > 0 And Index <= mvarNumConstraintParams Then ConstraintType = mvarLocalConstraintManager.ConstraintType(mvarConstraintIndex(Index))
        End Get
    End Property
    Public Property ConstraintValue(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            ConstraintValue = 0.0#
            If Index > 0 And Index <= mvarNumConstraintParams Then ConstraintValue = mvarConstraintValue(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumConstraintParams Then mvarConstraintValue(Index) = Value
        End Set
    End Property
    Public Property ConstraintUnits(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next

            ' A get outside the range leaves the result unassigned, so it returns Nothing rather
            ' than an empty string.
            If Index > 0 And Index <= mvarNumConstraintParams Then ConstraintUnits = mvarConstraintUnits(Index)
        End Get
        Set(ByVal Value As String)
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumConstraintParams Then mvarConstraintUnits(Index) = Value
        End Set
    End Property
    Public ReadOnly Property NumConstraintParams() As Integer
        Get
            NumConstraintParams = mvarNumConstraintParams
        End Get
    End Property
    Public Function ConstraintUnitType(ByRef Index As Integer) As Integer
        ' This return result is modied by index in the local pool, NOT
        ' the original set index
        If EXE_Mode Then On Error Resume Next

        ConstraintUnitType = 0
        If Index > 0 And Index <= mvarNumConstraintParams Then ConstraintUnitType = mvarLocalConstraintManager.ConstraintUnitType(mvarConstraintIndex(Index))
    End Function
    ''' <summary>
    ''' Fields are read in the order BuildData writes them: type ID, name, value, units. The result
    ''' of AddConstraintParam is not checked, so an unmatched type is dropped without changing
    ''' ErrFlag.
    ''' </summary>
    Public Sub ReadDataLine(ByRef FileNum As Integer, ByRef ErrFlag As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim i1 As Integer
        Dim tRecord As String
        Dim i As Integer
        Dim AddSuccess As Integer
        AddSuccess = 0
        Dim PType As Integer
        Dim PName As String
        Dim pUnits As String
        Dim PVal As Single

        tRecord = NewLineInput(FileNum)

        i = 1
        i1 = sepNone
        Call GetIntegerData(tRecord, i, i1, PType, ErrFlag)
        Call GetStringData(tRecord, i, i1, PName, ErrFlag, True)
        Call GetSingleData(tRecord, i, i1, PVal, ErrFlag)
        Call GetStringData(tRecord, i, i1, pUnits, ErrFlag, True)
        AddSuccess = AddConstraintParam(PType, PName, PVal, pUnits)

    End Sub
    Public Sub SetLocalManager(ByRef SetManager As CConstraintManager)
        If EXE_Mode Then On Error Resume Next

        ' Only the reference is stored, so several sets can share one manager and see its changes.
        mvarLocalConstraintManager = SetManager
    End Sub
    Private Sub Class_Terminate_Renamed()
        mvarLocalConstraintManager = Nothing
    End Sub
    Public Sub CopyMeFrom(ByVal OtherConstraint As CConstraintSet)

        ' Clearing first makes the copy a replacement rather than an append.
        ClearConstraintParams()

        Dim ipt As Integer
        Dim AddOK As Integer
        Dim cTypeID As Integer
        Dim ctypeName As String
        Dim itype As Integer
        Dim cUnits As String
        Dim cVal As Single

        With OtherConstraint
            For ipt = 1 To .NumConstraintParams
                ' ConstraintType returns the ID from the other set's pool, so matching across
                ' pools is done by type ID first.
                cTypeID = .ConstraintType(ipt)
                itype = mvarLocalConstraintManager.GetConstrintIndexFromID(cTypeID)
                ' The name is taken from the other set's pool so that the name fallback still has
                ' a name when the type ID is absent from this pool.
                ctypeName = .mvarLocalConstraintManager.ConstraintTypeName(.ConstraintIndex(ipt))
                cVal = .ConstraintValue(ipt)
                cUnits = .ConstraintUnits(ipt)
                ' A parameter whose type is found in this pool neither by ID nor by name is
                ' dropped, so this set can end up with fewer entries than the source.
                AddOK = AddConstraintParam(cTypeID, ctypeName, cVal, cUnits)
            Next ipt
        End With

    End Sub
End Class
