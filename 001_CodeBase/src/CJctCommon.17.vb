Option Strict Off
Option Explicit On

Partial Friend Class CJctCommon

    ''' <summary>
    ''' Makes the junction one of type LocalJctType: creates that type's object when it has none
    ''' yet and sets the junction up as that type through SetInteralToJctType.
    ''' </summary>
    Public Sub InitializeJctType(ByVal LocalJctType As Integer)
        If EXE_Mode Then On Error Resume Next

        Select Case LocalJctType
            Case CompTypes.ACHG : If mvarAreaChange Is Nothing Then mvarAreaChange = New CJctAreaChange
            Case CompTypes.BRCH : If mvarBranch Is Nothing Then mvarBranch = New CJctBranch
            Case CompTypes.CHKV : If mvarCheckValve Is Nothing Then mvarCheckValve = New CJctCheckValve
            Case CompTypes.CTLV : If mvarControlValve Is Nothing Then mvarControlValve = New CJctControlValve
            Case CompTypes.DEAD : If mvarDeadEnd Is Nothing Then mvarDeadEnd = New CJctDeadEnd
            Case CompTypes.ELBO : If mvarElbow Is Nothing Then mvarElbow = New CJctElbow
            Case CompTypes.FLNG : If mvarFlowKnown Is Nothing Then mvarFlowKnown = New CJctFlowKnown
            Case CompTypes.GENC : If mvarGenComp Is Nothing Then mvarGenComp = New CJctGenComp
            Case CompTypes.HEXG : If mvarHeatExch Is Nothing Then mvarHeatExch = New CJctHeatExch
            Case CompTypes.ORIF : If mvarOrifice Is Nothing Then mvarOrifice = New CJctOrifice
            Case CompTypes.PNKN : If mvarPressureKnown Is Nothing Then mvarPressureKnown = New CJctPressureKnown
            Case CompTypes.PUMP : If mvarPump Is Nothing Then mvarPump = New CJctPump
            Case CompTypes.RLFV : If mvarReliefValve Is Nothing Then mvarReliefValve = New CJctReliefValve
            Case CompTypes.SCRN : If mvarScreen Is Nothing Then mvarScreen = New CJctScreen
            Case CompTypes.SEPM : If mvarSeparator Is Nothing Then mvarSeparator = New CJctSeparator
            Case CompTypes.SPRY : If mvarSpray Is Nothing Then mvarSpray = New CJctSpray
            Case CompTypes.TANK : If mvarTank Is Nothing Then mvarTank = New CJctTank
            Case CompTypes.TEWY : If mvarTeeWye Is Nothing Then mvarTeeWye = New CJctTeeWye
            Case CompTypes.TWVL : If mvarThreeWayValve Is Nothing Then mvarThreeWayValve = New CJctThreeWayValve
            Case CompTypes.VALV : If mvarValve Is Nothing Then mvarValve = New CJctValve
            Case CompTypes.VENT : If mvarVenturi Is Nothing Then mvarVenturi = New CJctVenturi
        End Select

        SetInteralToJctType(LocalJctType, True)
    End Sub

    ''' <summary>
    ''' Checks that the junction has a type, that its pipes fit that type (skipped when
    ''' IgnoreConnections is set, as for a junction of the component database) and that the
    ''' type's data are complete. The answer is also stored in Defined.
    ''' </summary>
    Public Function IsJctDefined(ByVal IgnoreConnections As Boolean, ByVal AllowExtendedResults As Boolean) As Boolean
        Dim ReturnDefined As Boolean

        If EXE_Mode Then On Error Resume Next

        ReturnDefined = JctType > 0 And Not mvarInternalType Is Nothing
        If ReturnDefined And Not IgnoreConnections Then ReturnDefined = mvarInternalType.JctConnectionsOK(Me)
        If ReturnDefined Then ReturnDefined = mvarInternalType.JctPropertiesOK(Me, AllowExtendedResults)

        Defined = ReturnDefined
        IsJctDefined = ReturnDefined
    End Function

    ''' <summary>
    ''' Sets the workspace caption from ShowNameNum: the number (J and Number) when bit 1 is set and
    ''' the name on a line below it when bit 2 is set. The colour and font follow the junction's own
    ''' settings or the workspace preferences; an undefined junction is coloured as such while
    ''' object status is shown. With UpdateLocation, a caption at its default place is aligned
    ''' to the icon again.
    ''' </summary>
    Public Sub UpdateJctLabel(Optional ByVal UpdateLocation As Boolean = True)
        Dim LabelStr As String

        If EXE_Mode Then On Error Resume Next

        LabelStr = ""
        If IsTextShownOnWksp(1) Then LabelStr = "J" & ToSTR(Number)
        If IsTextShownOnWksp(2) Then
            If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
            LabelStr = LabelStr & Name
        End If

        With GoJunction.RENVEVIALabel
            If FORMMenus.tb_View_ShowObjectStatus.Pressed And Not Defined Then
                .TextColor = WorkspacePref.UndefinedColor
            ElseIf WSLabelColor.IsEmpty Then
                .TextColor = WorkspacePref.JctLabelColor
            Else
                .TextColor = WSLabelColor
            End If

            If WSLabelFont Is Nothing Then
                .Font = WorkspacePref.Font
            Else
                .Font = WSLabelFont
            End If
        End With

        LabelText = LabelStr

        If UpdateLocation And WSLabelDefaultLocation Then GoJunction.RENVEVIAAlignLabel(GoJunction.RENVEVIALabelAlign)
    End Sub

    ''' <summary>
    ''' Removes a cost database from the junction's list (the energy cost list when IsEnergyCost is
    ''' set), as AddCostDB adds one. The last entry moves into the freed slot, so the order is not
    ''' kept; a description not in the list changes nothing.
    ''' </summary>
    Public Sub RemoveCostDB(ByRef DBDesc As String, Optional ByRef IsEnergyCost As Boolean = False)
        Dim id, i As Integer

        id = 0
        If Not IsEnergyCost Then
            For i = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(i) = DBDesc Then
                    id = i
                    Exit For
                End If
            Next i
            If id > 0 Then
                mvarCostDBDesc(id) = mvarCostDBDesc(mvarNumCostDBsUsed)
                mvarNumCostDBsUsed = mvarNumCostDBsUsed - 1
                ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
            End If
        Else
            For i = 1 To mvarNumEnergyCostDBsUsed
                If mvarEnergyCostDBDesc(i) = DBDesc Then
                    id = i
                    Exit For
                End If
            Next i
            If id > 0 Then
                mvarEnergyCostDBDesc(id) = mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed)
                mvarNumEnergyCostDBsUsed = mvarNumEnergyCostDBsUsed - 1
                ReDim Preserve mvarEnergyCostDBDesc(mvarNumEnergyCostDBsUsed)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the slot (1-based) in which the pipe with tag PipeTag is connected to this junction,
    ''' whatever its direction, or 0 when it is not connected. Tees (type 7) and type 27 keep their
    ''' pipes in three fixed slots with gaps, so all three are searched, as in AddPipe.
    ''' </summary>
    Public Function PipeConnectedAt(ByVal PipeTag As Integer) As Integer
        Dim i, NumToSearch As Integer

        If EXE_Mode Then On Error Resume Next

        PipeConnectedAt = 0
        If PipeTag = 0 Then Exit Function

        If JctType = 7 Or JctType = 27 Then
            NumToSearch = 3
        Else
            NumToSearch = mvarNumberOfPipes
        End If

        For i = 1 To NumToSearch
            If Math.Abs(mvarPipeNumber(i)) = Math.Abs(PipeTag) Then
                PipeConnectedAt = i
                Exit Function
            End If
        Next i
    End Function

    ''' <summary>
    ''' Disconnects the pipe with tag PipeTag, the reverse of AddPipe. Types 7 and 27 empty the
    ''' pipe's fixed slot; the others move the later pipes, with their per-pipe values, down one
    ''' slot so the list stays sorted. Returns 0, or 1 when the pipe is not connected here.
    ''' </summary>
    Public Function RemovePipe(ByVal PipeTag As Integer) As Integer
        Dim i, SlotIndex As Integer

        If EXE_Mode Then On Error Resume Next

        SlotIndex = PipeConnectedAt(PipeTag)
        If SlotIndex = 0 Then
            RemovePipe = 1
            Exit Function
        End If

        If JctType = 7 Or JctType = 27 Then
            mvarPipeNumber(SlotIndex) = 0
            mvarPipeIndex(SlotIndex) = 0
        Else
            For i = SlotIndex + 1 To mvarNumberOfPipes
                mvarPipeNumber(i - 1) = mvarPipeNumber(i)
                mvarPipeIndex(i - 1) = mvarPipeIndex(i)
                If Not mvarInternalType Is Nothing AndAlso mvarInternalType.JctHasPipeValues Then
                    mvarInternalType.ShiftPipeValues(i, i - 1)
                End If
            Next i
            mvarPipeNumber(mvarNumberOfPipes) = 0
            mvarPipeIndex(mvarNumberOfPipes) = 0
        End If
        mvarNumberOfPipes = mvarNumberOfPipes - 1
        RemovePipe = 0
    End Function

End Class
