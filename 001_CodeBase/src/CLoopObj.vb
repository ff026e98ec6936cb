''' <summary>
''' Keeps the ordered list of legs that make up one loop, each with a starting endpoint value in a
''' parallel array, plus a loop type and pressure junction index that are set from outside. Legs are
''' appended one at a time and read back by 1-based position; CheckLoop and LegPositionInLoop search
''' the list by leg index.
''' </summary>
Friend Class CLoopObj
    Private mvarNumLegs As Integer
    Private mvarLegIndex() As Integer
    Private mvarLegStartEndpoint() As Integer
    Public PressureJctIndex As Integer
    Public Enum looptypeEnum
        looptypeNotIsolated = 0     'Loop not isolated (still need to evaluate to see if isolated or not)
        looptypeSetPressure         'Loop isolated with data available for one JctPressure
        looptypeCalcPressure        'Loop isolated with no data available for JctPressure
        looptypeNoPressure          'Loop isolated with input specifying NO pressure
    End Enum
    Public LoopType As looptypeEnum

    Public Sub AddLeg(ByRef LegIndex As Integer, ByRef StartingPoint As Integer)
        ' When EXE_Mode is set, runtime errors in the rest of this method are skipped instead of
        ' raised.
        If EXE_Mode Then On Error Resume Next
        mvarNumLegs += 1
        ' Both arrays grow together so a leg and its starting endpoint share a position; slot 0
        ' stays unused and legs fill positions 1 to mvarNumLegs.
        ReDim Preserve mvarLegIndex(0 To mvarNumLegs)
        ReDim Preserve mvarLegStartEndpoint(0 To mvarNumLegs)
        mvarLegIndex(mvarNumLegs) = LegIndex
        mvarLegStartEndpoint(mvarNumLegs) = StartingPoint
    End Sub

    Public Function CheckLoop(ByRef NumCheckLegs As Integer, ByRef CheckLegs() As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim i, j As Integer

        ' With NumCheckLegs of zero the result stays False.
        CheckLoop = False
        For i = 1 To NumCheckLegs
            CheckLoop = False
            For j = 1 To mvarNumLegs
                If mvarLegIndex(j) = CheckLegs(i) Then
                    CheckLoop = True
                    Exit For
                End If
            Next j
            ' The result is reset for each check leg and the search stops at the first one not
            ' found, so True means every check leg is in this loop; e.g. loop legs 4, 7, 9 and
            ' check legs 7, 9 give True, check legs 7, 5 stop at 5 with False.
            If Not CheckLoop Then GoTo SkipOutOnFalse
        Next i
SkipOutOnFalse:


    End Function

    Public Sub ClearAllLegs()
        mvarNumLegs = 0
        ' Leaves only the unused slot 0, so the next AddLeg writes position 1 again.
        ReDim mvarLegIndex(0 To mvarNumLegs)
        ReDim mvarLegStartEndpoint(0 To mvarNumLegs)
    End Sub

    Public Sub dbgPrintLoopInfo(Optional ByRef IncludeFullLegInfo As Boolean = False)
        If LoopType = looptypeEnum.looptypeNotIsolated Then
            Exit Sub
        Else
            Select Case LoopType
                Case looptypeEnum.looptypeNotIsolated
                Case looptypeEnum.looptypeSetPressure
                Case looptypeEnum.looptypeCalcPressure
                Case looptypeEnum.looptypeNoPressure
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the first match, usable with LegIndex and StartingEndpoint,
    ''' or 0 if the leg is not in the loop.
    ''' </summary>
    Public Function LegPositionInLoop(ByRef CheckLegIndex As Integer) As Integer
        Dim i As Integer
        LegPositionInLoop = 0
        For i = 1 To mvarNumLegs
            If CheckLegIndex = mvarLegIndex(i) Then
                LegPositionInLoop = i
                Exit For
            End If
        Next i

    End Function

    Default Public ReadOnly Property LegIndex(ByVal ArrayIndex As Integer) As Integer
        Get
            ' Positions outside 1 to mvarNumLegs, including 0, return the Integer default of 0.
            If ArrayIndex <= 0 Or ArrayIndex > mvarNumLegs Then
                Exit Property
            End If
            LegIndex = mvarLegIndex(ArrayIndex)
        End Get
    End Property

    Public ReadOnly Property StartingEndpoint(ByVal ArrayIndex As Integer) As Integer
        Get
            If ArrayIndex <= 0 Or ArrayIndex > mvarNumLegs Then
                Exit Property
            End If
            StartingEndpoint = mvarLegStartEndpoint(ArrayIndex)
        End Get
    End Property
    Public ReadOnly Property NumLegs() As Integer
        Get
            NumLegs = mvarNumLegs
        End Get
    End Property
End Class
