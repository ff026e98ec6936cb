''' <summary>
''' An ordered chain of pipes and junctions. Pipes sit in slots 1..NumPipes. Junction slot i is the
''' downstream end of pipe i, and slot 0 is the upstream end of pipe 1. A stored pipe index is
''' negative when that pipe runs against the leg's direction.
''' </summary>
Friend Class CLegObject
    Private mvarNumPipes As Integer
    Private mvarPipeTag() As Integer
    Private mvarPipeIndex() As Integer
    Private mvarNumJcts As Integer
    Private mvarJctTag() As Integer
    Private mvarJctIndex() As Integer
    ''' <summary>
    ''' True while slot 0 holds no junction. The junctions then occupy slots 1..NumJcts.
    ''' </summary>
    Public StartingJctMissing As Boolean
    Public Enum legtypeEnum
        legtypeVariable = 0     'Had none of the other conditions exist
        legtypeDependent = 1    'Starting and ending at a JctTypeCodeDependent
        legtypeDependentIndirect = 2    'Connected indirectly to a JctTypeCodeDependent
        legtypeDependentDirect = 3  'Starting/ending at a JctTypeCodeDependent but is within a tank
        legtypeSummed = 4       'Starting and ending at the same point (water trapped between two closed pipes)
        legtypeSet = 5          'Starting or ending at a JctTypeCodeSet
        legtypeSetExternal = 6  'JctTypeCodeSet not contained in a tank
        legtypeSetInternal = 7  'JctTypeCodeSet contained in a tank
        legtypeClosed = 8       'Can only go to closed pipes - will get a neg. flow of 1.7...*10^38
        legtypeTopping = 9      'Discharges to the air
    End Enum
    Public LegType As legtypeEnum
    Public RLeg As Double       'Current frictional resistance of this leg;  ie. sum of resistances of pipes + Jct R's
    Public RLegChoke As Double  'Resistance of just the choke components
    Public FlowLeg As Double    'Flow in the leg (seen in load flow equations)
    Public FlowLegUserUnits As Single   '(or user units)
    Public CriticalPressureStatus As Integer ' 0 if pressures are within bounds
    ' 1 if last JctPressure is above first; last exceeds critical pressure
    '2 if last JctPressure is below first; first exceeds critical pressure
    'These values are important because CR's eqn. & GX modifications are not accurate in the critical range;
    'the reaction-history bias term is wrong & impovement on the initial guess isn't accurate.

    Public PumpDPArray As Double   'Pump DP's in that leg
    Public CompressorDPArray As Double  'Compressor DP's in leg
    Public JetPumpDPArray As Double    'JetPump DP's in the leg
    Public LegDP_Hydro As Double      'Head difference between each Jct of the Leg
    Public AddedTYPressureInLeg As Double   'Pressure Increase through a tank in a leg external to the network (added into leg DP)
    Public FlowGroup As leggroupEnum
    Public Enum leggroupEnum
        leggroupVariable = 0    'Mode can be varied (ie. not defined)
        leggroupDependent = 1   'Mode is defined by eqn. (both Jct's with pressures are true)
        leggroupInflow = 2      'Mode is defined as raw flow (1 Jct with pressure)
        leggroupOutflow = 3     'Mode is defined as raw flow (1 Jct with pressure)
        leggroupClosed = 4      'Mode is defined as raw flow (1 Jct with pressure)
    End Enum
    Public IsAPumpInLeg As Boolean
    Public ChokeStatus As ChokeParams
    Public LegDoneStatus As Integer
    Public FluidIndex As Integer
    Public FluidGroup As Integer
    Public FluidPipeIndex As Integer 'Used to establish a non-variable fluid group for Answer Print Summarys

    ''' <summary>
    ''' Sum of the pressure changes added along the leg. CompressorDPArray is not part of it.
    ''' </summary>
    Public Function dPAddLeg() As Double
        dPAddLeg = PumpDPArray + JetPumpDPArray + _
            LegDP_Hydro + AddedTYPressureInLeg
    End Function

    Public Sub AddJct(ByRef JctTag As Integer, ByRef JctIndex As Integer, ByRef UpstreamPipeIndex As Integer)
        ' A zero tag or index means no junction and is ignored, as in AddPipe.
        If JctTag = 0 Or JctIndex = 0 Then Exit Sub

        Dim InsertAtLocation As Integer = -1
        ' With no pipes yet, the junction is the leg's start.
        If mvarNumPipes = 0 Then
            InsertAtLocation = 0
        ElseIf UpstreamPipeIndex = 0 Then
            InsertAtLocation = If(StartingJctMissing And mvarNumJcts > 0, mvarNumJcts + 1, mvarNumJcts)
        Else
            Dim i As Integer
            ' Searches from the last pipe back. The stored sign is dropped but UpstreamPipeIndex
            ' is not, so pass it unsigned.
            For i = mvarNumPipes To 1 Step -1
                If UpstreamPipeIndex = Math.Abs(mvarPipeIndex(i)) Then
                    InsertAtLocation = i
                    Exit For
                End If
            Next i
        End If

        ' An unmatched upstream pipe places the junction after the last one.
        If InsertAtLocation < 0 Then
            InsertAtLocation = If(StartingJctMissing And mvarNumJcts > 0, mvarNumJcts + 1, mvarNumJcts)
        End If

        mvarNumJcts = mvarNumJcts + 1
        ReDim Preserve mvarJctTag(0 To mvarNumJcts)
        ReDim Preserve mvarJctIndex(0 To mvarNumJcts)
        ' The slot is written directly, and entries already there are not shifted.
        mvarJctTag(InsertAtLocation) = JctTag
        mvarJctIndex(InsertAtLocation) = JctIndex
        If InsertAtLocation = 0 Then StartingJctMissing = False

    End Sub
    Public Sub AddPipe(ByRef PipeTag As Integer, ByRef PipeIndex As Integer)
        If PipeTag = 0 Or PipeIndex = 0 Then Exit Sub

        mvarNumPipes += 1
        ReDim Preserve mvarPipeTag(0 To mvarNumPipes)
        ReDim Preserve mvarPipeIndex(0 To mvarNumPipes)
        mvarPipeTag(mvarNumPipes) = PipeTag
        mvarPipeIndex(mvarNumPipes) = PipeIndex
    End Sub


    ''' <summary>
    ''' Returns 0 when there are no junctions or the start junction is missing.
    ''' </summary>
    Public ReadOnly Property FirstJctIndex() As Integer
        Get
            If mvarNumJcts > 0 Then
                If Not StartingJctMissing Then
                    FirstJctIndex = mvarJctIndex(0)
                Else
                    Return 0
                End If
            End If
        End Get

    End Property

    ''' <summary>
    ''' Default property. Returns +1 or -1 for the pipe's direction in this leg, or 0 when the pipe
    ''' is not in it. The sign of the argument is ignored.
    ''' </summary>
    Default Public ReadOnly Property GetPipeDirectionSign(ByVal InputPipeIndex As Integer) As Integer
        Get
            Dim i As Integer

            Dim DirectionSign As Integer
            Dim LocalPipeIndex As Integer = Math.Abs(InputPipeIndex)
            For i = 1 To mvarNumPipes
                If LocalPipeIndex = Math.Abs(mvarPipeIndex(i)) Then
                    DirectionSign = Math.Sign(mvarPipeIndex(i))
                    Exit For
                End If
            Next i
            Return DirectionSign
        End Get
    End Property

    Public ReadOnly Property LastJctIndex() As Integer
        Get
            If mvarNumJcts > 0 Then
                ' A complete leg has NumPipes + 1 junctions in slots 0..NumPipes. With the start
                ' missing, NumPipes junctions sit in slots 1..NumPipes. Either way the last is
                ' slot NumPipes, and any other count returns 0.
                If Not StartingJctMissing And mvarNumJcts = mvarNumPipes + 1 Then
                    LastJctIndex = mvarJctIndex(mvarNumJcts - 1)
                ElseIf mvarNumJcts = mvarNumPipes Then
                    LastJctIndex = mvarJctIndex(mvarNumJcts)
                Else
                    Return 0
                End If
            End If
        End Get

    End Property
    ''' <summary>
    ''' Unsigned unless ReturnSignedIndex is set, and 0 for an empty leg.
    ''' </summary>
    Public ReadOnly Property LastPipeIndex(Optional ByVal ReturnSignedIndex As Boolean = False) As Integer
        Get
            LastPipeIndex = 0
            If mvarNumPipes > 0 Then
                LastPipeIndex = mvarPipeIndex(mvarNumPipes)
            End If
            If ReturnSignedIndex = False Then
                LastPipeIndex = Math.Abs(LastPipeIndex)
            End If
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

    Public ReadOnly Property PipeTag(ByVal Index As Integer) As Integer
        Get
            If Index <= 0 Or Index > mvarNumPipes Then Exit Property
            PipeTag = mvarPipeTag(Index)
        End Get
    End Property
    Public ReadOnly Property PipeIndex(ByVal Index As Integer) As Integer
        Get
            If Index <= 0 Or Index > mvarNumPipes Then Exit Property
            PipeIndex = Math.Abs(mvarPipeIndex(Index))
        End Get
    End Property
    Public ReadOnly Property PipeIndexSigned(ByVal Index As Integer) As Integer
        Get
            If Index <= 0 Or Index > mvarNumPipes Then Exit Property
            PipeIndexSigned = mvarPipeIndex(Index)
        End Get
    End Property

    Public ReadOnly Property JctIndex(ByVal Index As Integer) As Integer
        Get
            ' Junction slots start at 0, unlike pipe slots. Out of range returns 0.
            If Index < 0 Or Index > mvarNumJcts Then Exit Property
            JctIndex = mvarJctIndex(Index)
        End Get
    End Property
    Public ReadOnly Property JctTag(ByVal Index As Integer) As Integer
        Get
            If Index < 0 Or Index > mvarNumJcts Then Exit Property
            JctTag = mvarJctTag(Index)
        End Get
    End Property

    ''' <summary>
    ''' Compares against unsigned stored indexes, so a negative PipeIndex never matches. Returns 0
    ''' when not found.
    ''' </summary>
    Public Function LocationInLeg(ByRef PipeIndex As Integer) As Integer
        '
        'Locates a pipe if in leg. Returns the index which can be used with JctIndex to find corresponding node/nodes
        '
        Dim i As Integer
        LocationInLeg = 0
        For i = 1 To mvarNumPipes
            If Math.Abs(mvarPipeIndex(i)) = PipeIndex Then
                LocationInLeg = i
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Fraction of the total length covered by pipes 1..PipePosition. Example: lengths 100 and 300
    ''' give 0.25 at position 1 and 1.0 at position 2. A position of zero or less, or a leg of zero
    ''' total length, gives 0.
    ''' </summary>
    Public Function PercentLengthAlongLeg(ByRef PipePosition As Integer) As Single
        '
        'Returns the percent Pipe length along the leg up to the PipePosition input
        'ie. .5 means the pipe in the 5th position in the leg is at the half way point.
        '
        Dim i, LocalPipeIndex As Integer
        Dim LocalLength As Single = 0.0!
        PercentLengthAlongLeg = 0.0!
        For i = 1 To mvarNumPipes
            LocalPipeIndex = Me.PipeIndex(i)
            If i <= PipePosition Then
                LocalLength += PipeObj(LocalPipeIndex).LengthTotalFeet
            End If
            ' The result variable holds the total length until the division.
            PercentLengthAlongLeg += PipeObj(LocalPipeIndex).LengthTotalFeet
        Next i
        If PercentLengthAlongLeg > 0.0! Then
            PercentLengthAlongLeg = LocalLength / PercentLengthAlongLeg
        Else
            PercentLengthAlongLeg = 0.0!
        End If

    End Function

    ''' <summary>
    ''' Any index other than the first junction, including one not on this leg, returns the first
    ''' junction.
    ''' </summary>
    Public Function GetOtherJctIndex(ByRef CurrentJctIndex As Integer) As Integer
        '
        'Return the Jct index at the other end of the leg.
        '
        If CurrentJctIndex = FirstJctIndex Then
            GetOtherJctIndex = LastJctIndex
        Else
            GetOtherJctIndex = FirstJctIndex
        End If

    End Function

    ''' <summary>
    ''' Any EndPoint other than 1 is taken as the last junction.
    ''' </summary>
    Public Function JctIndexAtEndPoint(ByRef EndPoint As Integer) As Integer
        'Returns the JctIndex if the EndPoint is entered as 1 or 2
        If EndPoint = 1 Then
            JctIndexAtEndPoint = FirstJctIndex
        Else
            JctIndexAtEndPoint = LastJctIndex
        End If

    End Function

    Public Property ChokedPipesInLegLeg() As Boolean
        Get
            Dim i, LocalPipeIndex As Integer, HasChokedPipes As Boolean = False

            For i = 1 To mvarNumPipes
                LocalPipeIndex = Me.PipeIndex(i)
                ' True as soon as one pipe is CHOKED_REGULAR.
                If PipeObj(LocalPipeIndex).ChokeStatus = ChokeParams.CHOKED_REGULAR Then
                    HasChokedPipes = True
                    Exit For
                End If
            Next i

            Return HasChokedPipes

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Sub dbgPrintObjsInLeg()

        If Not StartingJctMissing Then
        End If
        Dim i As Integer
        For i = 1 To mvarNumPipes
            If i <= mvarNumJcts - 1 Or (StartingJctMissing And i <= mvarNumJcts) Then

            End If
        Next i

    End Sub

    ''' <summary>
    ''' Counts are zeroed but the arrays are kept, and AddPipe and AddJct refill them. RLeg,
    ''' FlowLeg, LegType, ChokeStatus, FlowGroup and IsAPumpInLeg are not reset here.
    ''' </summary>
    Public Sub ReinitializeLeg()
        '
        'Sets the flags in a leg so it can be sucessfully completed.  To be used before each leg.
        '
        mvarNumPipes = 0
        mvarNumJcts = 0
        StartingJctMissing = True

        PumpDPArray = 0.0#
        CompressorDPArray = 0.0#
        JetPumpDPArray = 0.0#
        LegDP_Hydro = 0.0#
        AddedTYPressureInLeg = 0.0#
        CriticalPressureStatus = 0

        FluidIndex = 1
        FluidGroup = 0
        FluidPipeIndex = 0 'This value is always positive

    End Sub
    ''' <summary>
    ''' Only the pipe and junction lists change. FlowLeg and the DP totals keep their sign.
    ''' </summary>
    Public Sub ReverseLeg()
        'Swaps the direction of the legs flow.  Is used for those legs
        'where the FlowLeg < 0 (Inflow->Outflow) and thus flow must be reversed.
        '
        '   Could also do this with the index - speed consideration.
        Dim i, j, k As Integer
        Dim mvarNewJctTag(0 To mvarNumJcts), mvarNewJctIndex(0 To mvarNumJcts) As Integer
        ' Swaps pairs from the outside in. With an odd count, the middle pipe stays in place.
        For i = 1 To mvarNumPipes \ 2
            SwapIntegers(mvarPipeTag(i), mvarPipeTag(mvarNumPipes - i + 1))
            SwapIntegers(mvarPipeIndex(i), mvarPipeIndex(mvarNumPipes - i + 1))
        Next i
        ' Negating every index flips each pipe's direction relative to the reversed leg.
        For i = 1 To mvarNumPipes
            mvarPipeIndex(i) = -mvarPipeIndex(i)
        Next i
        ' j is the first filled junction slot before reversal, and k is the first one after it.
        ' When NumJcts = NumPipes one end junction is absent: a missing start becomes a missing
        ' end and the reverse, so the flag flips.
        If StartingJctMissing Then
            j = 1
            If mvarNumJcts = mvarNumPipes Then
                k = 0
                StartingJctMissing = False
            Else
                k = 1
            End If
        Else
            j = 0
            If mvarNumJcts = mvarNumPipes Then
                k = 1
                StartingJctMissing = True
            Else
                k = 0
            End If
        End If
        ' Copies through new arrays because the source and target slots overlap. Example:
        ' junctions A, B, C in slots 0..2 become C, B, A. With the start missing, A, B, C in slots
        ' 1..3 become C, B, A in slots 0..2.
        For i = j To mvarNumJcts + j - 1
            mvarNewJctTag(mvarNumJcts - i + j + k - 1) = mvarJctTag(i)
            mvarNewJctIndex(mvarNumJcts - i + j + k - 1) = mvarJctIndex(i)
        Next i
        'and reassign
        For i = k To mvarNumJcts + k - 1
            mvarJctTag(i) = mvarNewJctTag(i)
            mvarJctIndex(i) = mvarNewJctIndex(i)
        Next i
    End Sub


    Private Sub Class_Initialize_Renamed()
        ReinitializeLeg()
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Writes pipes with their signed index and tag, then junctions, but only when
    ''' SendToGenDebugFile is set.
    ''' </summary>
    Public Sub dbgPrintObjList(ByVal SendToGenDebugFile As Boolean)
        Dim i As Integer
        Dim s As String

        'Calculate a description.
        'Pipe data
        s = "#Pipes =" & ToSTR(mvarNumPipes) & ": "
        For i = 1 To mvarNumPipes
            If i = 1 Then
                s = s & ToSTR(mvarPipeIndex(i)) & "(" & ToSTR(mvarPipeTag(i)) & ")"
            Else
                s = s & ", " & ToSTR(mvarPipeIndex(i)) & "(" & ToSTR(mvarPipeTag(i)) & ")"
            End If
        Next i
        If SendToGenDebugFile Then WriteDebugLineToFile(s, 0, "", 1, 0, False)
        'JctModuleObjects data
        s = "#Jcts =" & ToSTR(mvarNumJcts) & ": "
        For i = 0 To mvarNumJcts - 1
            If i = 0 Then
                s = s & ToSTR(mvarJctIndex(i)) & "(" & ToSTR(mvarJctTag(i)) & ")"
            Else
                s = s & ", " & ToSTR(mvarJctIndex(i)) & "(" & ToSTR(mvarJctTag(i)) & ")"

            End If
        Next i
        If SendToGenDebugFile Then WriteDebugLineToFile(s, 0, "", 1, 0, False)


    End Sub

    Sub SetCriticalPressureStatus()

        ' A ChokeStatus of 1 or less always clears the status before any pressure is read.
        If ChokeStatus <= 1 Then
            CriticalPressureStatus = 0
            Exit Sub
        End If

        Dim CriticalPressure As Double
        ' For negative flow the same tests run with the first and last junctions swapped and
        ' dPAddLeg subtracted.
        If FlowLeg >= 0.0# Then
            'Critical pressure is determined by where flow goes (depends on backpressure dP)
            If JctObj(FirstJctIndex).OutputPressureStag + dPAddLeg() _
                    - JctObj(LastJctIndex).OutputPressureStag >= 0.0# Then
                'End of Network has a higher Pressure; If leg is critical then
                'the start Jct pressure sets flow through the leg
                If JctObj(LastJctIndex).JctEqnNumber = 0 Then
                    'Pressure is free-stream world
                    CriticalPressureStatus = 0
                    Exit Sub
                End If
                'Otherwise, find if critical from first Jct set pressure
                With JctObj(FirstJctIndex)
                    ' ^ binds before / and *, so this is P * (1 - P * RLeg / RLegChoke^2).
                    ' Example: P = 100, RLeg = 0.002 and RLegChoke = 1 give 80.
                    CriticalPressure = .OutputPressureStag * (1.0# - .OutputPressureStag * _
                        RLeg / RLegChoke ^ 2)
                    ' Status 1 when the other junction's pressure stays above the critical
                    ' pressure, otherwise 2.
                    If JctObj(LastJctIndex).OutputPressureStag > CriticalPressure Then
                        CriticalPressureStatus = 1
                    Else
                        CriticalPressureStatus = 2
                    End If
                End With
            Else
                'First has a higher pressure thus the last JctPressure sets flow
                'Criticality depends on the critical flow at last Jct with set pressure.
                'Last Jct pressure ratio cannot effect flow through the leg
                If JctObj(FirstJctIndex).JctEqnNumber = 0 Then
                    'Not in solved part of network
                    CriticalPressureStatus = 0
                    Exit Sub
                Else
                    'Is in solved part of network.
                    CriticalPressureStatus = 1
                End If
            End If
        Else
            'Flow starts from the last Jct set with pressure; criticality dep. on
            'critical pressure ratio of the first Jct set with pressure
            If JctObj(LastJctIndex).OutputPressureStag - dPAddLeg() _
                    - JctObj(FirstJctIndex).OutputPressureStag >= 0.0# Then
                'The first Jct (End of Network) has a higher pressure
                If JctObj(FirstJctIndex).JctEqnNumber = 0 Then
                    'End of Network is in free-stream world
                    CriticalPressureStatus = 0
                    Exit Sub
                End If
                With JctObj(LastJctIndex)
                    CriticalPressure = .OutputPressureStag * (1.0# - .OutputPressureStag * _
                        RLeg / RLegChoke ^ 2)
                    If JctObj(FirstJctIndex).OutputPressureStag > CriticalPressure Then
                        CriticalPressureStatus = 1
                    Else
                        CriticalPressureStatus = 2
                    End If
                End With
            Else
                'Last Jct (higher priority) sets pressure
                If JctObj(LastJctIndex).JctEqnNumber = 0 Then
                    'Last Jct is in free-stream world
                    CriticalPressureStatus = 0
                    Exit Sub
                Else
                    'Is in solved part of network
                    CriticalPressureStatus = 1
                End If
            End If
        End If

    End Sub

End Class
