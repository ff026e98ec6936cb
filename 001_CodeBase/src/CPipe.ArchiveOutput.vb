' Maintains a pipe's links to the junctions at its ends and writes its results out as
' comma-separated text. RemoveVertex and ReverseFlow edit the pipe's drawn stroke (mGoPipe) and
' its coordinate arrays. ReverseFlow rebuilds the diagram link with its points in reverse order
' and swaps the upstream and downstream junction data. SetConnectedJcts finds the junction under
' each end and passes it to UpdateJctTag, which records the label and index and then calls
' IsPipeDefined to refresh the stored status and the label. All junction lookups go through the
' shared JctObj array, indexed 1 to MaxJctIndex, and ChangeJctsOnNumChange carries a pipe
' renumbering into the junctions, their transient events and any relief valves.
Option Strict Off
Option Explicit On

Imports System.Drawing.SystemIcons
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Northwoods.Go
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports CodeBase.ARROWMOD
Partial Friend Class CPipe

    ''' <summary>
    ''' Removes the 1-based vertex VertexNum by shifting the later X, Y and Z values down one slot,
    ''' then drops a point from the stroke and trims the actual-coordinate arrays to match.
    ''' </summary>
    Public Sub RemoveVertex(ByRef VertexNum As Integer)

        Dim i As Integer

        ' Errors are skipped only in EXE_Mode; in any other mode they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        ' Out-of-range vertex numbers are ignored, and a two-point stroke is never reduced, so a
        ' pipe always keeps both of its ends.
        If VertexNum <= 0 Or VertexNum > DirectCast(mGoPipe.RealLink, GoStroke).PointsCount Or DirectCast(mGoPipe.RealLink, GoStroke).PointsCount = 2 Then Exit Sub

        ' Example: with 4 points and VertexNum 2, the loop copies slot 3 into 2 and slot 4 into 3,
        ' leaving slot 4 as a stale duplicate.
        For i = VertexNum To DirectCast(mGoPipe.RealLink, GoStroke).PointsCount - 1

            Me.mvarX(i) = Me.mvarX(i + 1)

            Me.mvarY(i) = Me.mvarY(i + 1)
            Me.mvarZ(i) = Me.mvarZ(i + 1)

        Next i

        ' The points were shifted down over the removed one, so the last point is the spare.
        DirectCast(mGoPipe.RealLink, GoStroke).RemovePoint(DirectCast(mGoPipe.RealLink, GoStroke).PointsCount - 1)

        'Redim the arrays
        ReDim Preserve mvarXactual(DirectCast(mGoPipe.RealLink, GoStroke).PointsCount)
        ' After the removal, the upper bound equals the new point count, so 3 remaining points
        ' give arrays bounded at 3.
        ReDim Preserve mvarYactual(DirectCast(mGoPipe.RealLink, GoStroke).PointsCount)
        ReDim Preserve mvarZactual(DirectCast(mGoPipe.RealLink, GoStroke).PointsCount)

    End Sub

    Public Sub ReverseFlow()

        Dim i As Integer
        ' Both ports are captured before mGoPipe is replaced, because the new link starts with no
        ' ports and has to be reattached to these.
        Dim FromPort As GoPort = DirectCast(mGoPipe.FromPort, GoPort)
        Dim UseIndex As Integer
        Dim Points() As System.Drawing.PointF
        Dim success As Boolean
        Dim ToPort As GoPort = DirectCast(mGoPipe.ToPort, GoPort)
        Dim LockSetting As Boolean

        If EXE_Mode Then On Error Resume Next

        ' The lock state is read before the link is replaced and written back once the new link is
        ' in place.
        LockSetting = Me.Locked

        ' The old link leaves the links layer, but mGoPipe still refers to it, so its points can
        ' still be read below.
        FORMWorkspace.DiagramWS.Document.LinksLayer.Remove(mGoPipe)

        ReDim Points(DirectCast(mGoPipe.RealLink, GoStroke).PointsCount - 1)

        i = 0

        Dim j As Integer
        ' j counts down while i counts up, so Points(n-1-i) receives GetPoint(i). Example: stroke
        ' points A, B, C become C, B, A.
        For j = DirectCast(mGoPipe.RealLink, GoStroke).PointsCount - 1 To 0 Step -1
            Points(j) = DirectCast(mGoPipe.RealLink, GoStroke).GetPoint(i)
            i = i + 1
        Next j

        ' The replacement link gets a back-reference to this pipe before its points are added.
        mGoPipe = New AFTDiagramPipe("")

        mGoPipe.AFTPipe = Me

        For i = 0 To Points.Length - 1
            DirectCast(mGoPipe.RealLink, GoStroke).AddPoint(Points(i))
        Next i

        FORMWorkspace.DiagramWS.Document.Add(mGoPipe)
        FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, mGoPipe)
        FORMWorkspace.DiagramWS.Selection.Add(mGoPipe)
        Me.Locked = LockSetting

        If FromPort Is Nothing Then
        Else
            FromPort.AddSourceLink(mGoPipe)
        End If
        If ToPort Is Nothing Then
        Else
            ToPort.AddDestinationLink(mGoPipe)
        End If

        ' Each end junction is looked up by label and told to reverse this pipe's tag in its own
        ' list; the result is not checked.
        If UpstreamJctLabel > 0 Then

            UseIndex = JctIndexFromTag(UpstreamJctLabel)

            success = JctObj(UseIndex).ReversePipeTag(mvarNumber)

        End If
        If DownstreamJctLabel > 0 Then

            UseIndex = JctIndexFromTag(DownstreamJctLabel)

            success = JctObj(UseIndex).ReversePipeTag(mvarNumber)

        End If

        ' Labels and indices are swapped after the junctions are updated, so the lookups above
        ' still use the old ends.
        Call SwapIntegers(UpstreamJctLabel, DownstreamJctLabel)

        Call SwapIntegers(UpstreamJctIndex, DownstreamJctIndex)

        ' The initial flow changes sign only when its units are set, so an unset initial flow is
        ' left alone.
        If UnitsExist(InitialFlowUnits) Then InitialFlow = -InitialFlow

        Me.UpdateLabel(True)

    End Sub

    ''' <summary>
    ''' Attaches one end of the pipe to junction JctTag. A positive SgnPipeTag selects the
    ''' downstream end; zero or a negative value selects the upstream end. Example: SgnPipeTag 1,
    ''' JctTag 7, JctIndex 0 and a current downstream label of 5 give an index looked up from 7; the
    ''' junction tagged 5 drops the pipe, and the downstream end becomes 7.
    ''' </summary>
    Public Function UpdateJctTag(ByRef SgnPipeTag As Integer, ByRef JctTag As Integer, ByRef JctIndex As Integer, ByRef OnlyUpdateTag As Boolean) As Integer

        Dim UseIndex As Integer
        Dim CurJctTag As Integer
        Dim success As Integer
        Dim ReturnStatus As Integer = 0

        ' The index is looked up only when the caller passes none for a real tag; otherwise
        ' JctIndex is used as given, including 0 when the tag is 0.
        If JctIndex = 0 And JctTag > 0 Then
            UseIndex = JctIndexFromTag(JctTag)
        Else
            UseIndex = JctIndex
        End If

        If SgnPipeTag > 0 Then
            CurJctTag = DownstreamJctLabel
        Else
            CurJctTag = UpstreamJctLabel
        End If

        ' The old junction is told to drop the pipe only when both tags are real, they differ, and
        ' OnlyUpdateTag is off; RemovePipe's result becomes the return value.
        If CurJctTag <> JctTag And CurJctTag > 0 And JctTag > 0 And Not OnlyUpdateTag Then

            'remove the pipe reference from the current jct object that it is attached to
            success = JctIndexFromTag(CurJctTag)

            If success > 0 Then
                ReturnStatus = JctObj(success).RemovePipe(mvarNumber)
            End If

        End If
        ' Passing tag 0 for an end that was connected clears that end's label and index.
        If CurJctTag <> JctTag Then

            If SgnPipeTag > 0 Then
                DownstreamJctLabel = JctTag
                DownstreamJctIndex = UseIndex
            Else
                UpstreamJctLabel = JctTag
                UpstreamJctIndex = UseIndex
            End If

        End If

        ' Every call refreshes the defined status and redraws the label.
        success = Me.IsPipeDefined(True)

        ' A non-empty PipeClosedBy forces a return of -1, which overrides any RemovePipe status.
        If Len(PipeClosedBy) > 0 Then ReturnStatus = -1

        UpdateJctTag = ReturnStatus

    End Function

    ''' <summary>
    ''' Carries the pipe's renumbering from OldTag to NewTag into both end junctions, into the
    ''' transient events of every junction, and into remote-sensing relief valves.
    ''' </summary>
    Public Sub ChangeJctsOnNumChange(ByRef OldTag As Integer, ByRef NewTag As Integer)

        Dim UseIndex As Integer

        'Fix Up Jcts
        If UpstreamJctLabel > 0 Then

            UseIndex = JctIndexFromTag(UpstreamJctLabel)

            If UseIndex > 0 Then
                JctObj(UseIndex).ChangePipeTag(OldTag, NewTag)
            End If

        End If
        If DownstreamJctLabel > 0 Then

            UseIndex = JctIndexFromTag(DownstreamJctLabel)

            If UseIndex > 0 Then
                JctObj(UseIndex).ChangePipeTag(OldTag, NewTag)
            End If

        End If

        'Fix up any controllers
        Dim k As Integer
        Dim j As Integer
        Dim obj As Object
        Dim aevent As Object
        ' Junction events are checked only when XTSEnabled. The checks are late-bound through
        ' Object, so property names are resolved at run time.
        If XTSEnabled Then

            For j = 1 To MaxJctIndex
                obj = JctObj(j).SpecificJunctionType
                If obj.JctHasEvents Then
                    ' Only junctions that have events and an AbsoluteTime at or above the
                    ' single-event type are examined.
                    If obj.AbsoluteTime >= TransientTypeEnum.TransientTypeSingleEvent Then
                        k = 0
                        Do
                            aevent = obj
                            'event 1
                            If (PIPEMod.EventParameterType(aevent.EventParameter(k)) <= -1) And (OldTag > 0) Then
                                If obj.EventFirstObject(k) = OldTag Then
                                    obj.EventFirstObject(k) = NewTag
                                End If
                                If obj.EventSecondObject(k) = OldTag Then
                                    obj.EventSecondObject(k) = NewTag
                                End If
                            End If
                            k = k + 1
                            'event 2
                        Loop While k <= 1
                    End If
                End If
                obj = Nothing
            Next j
        End If

        Dim pRV As CJctReliefValve

        Dim i As Integer
        ' Relief valves are counted separately from MaxJctIndex, and only those using remote
        ' sensing on this pipe are changed.
        For i = 1 To NumberOfComponentTypes(JunctionTypeEnum.RELIEF_VALVE)
            pRV = JctReliefValve(i).JReliefValve
            If pRV.UseRemoteSensing And pRV.RemotePipeNumber = OldTag Then
                pRV.RemotePipeNumber = NewTag
            End If
            pRV = Nothing
        Next i

    End Sub

    ''' <summary>
    ''' Releases the pipe's owned objects and clears its design alerts and heat-transfer resistance
    ''' when the instance ends.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        mvarMDStore = Nothing
        Call ClearAllDesignAlerts()
        mvarViscosityData = Nothing
        Call ClearHTResistance(0)
        mvarPipeWallHT = Nothing
        mvarAddLossObj = Nothing
        'UPGRADE_NOTE: Object NSLResistanceData may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        NSLResistanceData = Nothing
    End Sub

    ''' <summary>
    ''' Builds one comma-separated record. It holds the pipe number and flow, inlet and outlet pairs
    ''' for eight properties, the concentration count followed by that many values, model status,
    ''' choke status and heat-transfer text. Example: with 2 concentrations there are 23 fields
    ''' before the heat-transfer part.
    ''' </summary>
    Public Function ArchiveOutput() As String
        'This routine provides a list of values for this pipe in current conditions

        Dim i As Integer
        If EXE_Mode Then On Error Resume Next

        'A variety of information is needed here
        'Describe the pipe
        ArchiveOutput = ToSTR(mvarNumber)

        'What are the current pressure, temp, etc. values
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(OutputFlowPipe))
        'Pressure, Temp
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipePressureInlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipePressureOutlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeTempInlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeTempOutlet))
        'Enthalpy, sound Speed, ratio of specific heats, Mach, gas const, compress
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeEnthInlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeEnthOutlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeAInlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeAOutlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeGammaInlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeGammaOutlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeMachInlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeMachOutlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeRgInlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeRgOutlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeZInlet))
        ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarPipeZOutlet))
        'Concentration - do only if using solids
        ArchiveOutput = ArchiveOutput & "," & ToSTR(mvarNumConcentrations)
        For i = 1 To mvarNumConcentrations
            ArchiveOutput = ArchiveOutput & "," & CDecimalWrite(ToSTR(mvarOutputConc(i)))
        Next i

        'Quality status
        ArchiveOutput = ArchiveOutput & "," & ToSTR(ModelStatus)

        'Choke staus
        ArchiveOutput = ArchiveOutput & "," & ToSTR(CInt(ChokeStatus))
        'Heat transfer if solved or from last time
        If IsHeatTransferModeled() And HeatTransferModel <> 0 And Not mvarPipeWallHT Is Nothing Then
            ArchiveOutput = ArchiveOutput & "," & mvarPipeWallHT.ArchiveOutput()
        Else
            ArchiveOutput = ArchiveOutput & "," & ToSTR(0)
        End If

    End Function

    ''' <summary>
    ''' Writes the pipe number, the literal marker 2 and the optimize flag. Further fields are added
    ''' by flag only when automated sizing is used anywhere. Flags 0 and 2 add the constraint block,
    ''' flags 1 and 5 add sizing fields before it, and any other flag adds nothing.
    ''' </summary>
    Public Function ArchiveOptimizationOutput() As String
        'This routine provides a list of values for this pipe in current conditions

        Dim i As Integer
        Dim j As Integer
        If EXE_Mode Then On Error Resume Next

        'A variety of information is needed here
        'Describe the pipe
        ArchiveOptimizationOutput = ToSTR(mvarNumber)

        'indicate if optimize output will be from a pipe
        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & ToSTR(2)

        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & ToSTR(mvarOptimizeFlag)

        ' Without automated sizing, the record ends after three fields.
        If IsAutomatedSizingUsedAny() Then

            Select Case mvarOptimizeFlag 'pipe linkdata
                Case 0 'pipe linkdata

                    ' The constraint block is the constraint count, the parameter count, then each
                    ' constraint's parameter statuses row by row. Example: 2 constraints with 3
                    ' parameters give 2 header fields and 6 status fields. When no parameters
                    ' exist, it is written as 0,0.
                    If mvarMaxNumConstParams > 0 Then
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarNumConstraints))
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarMaxNumConstParams))
                        For i = 1 To mvarNumConstraints
                            For j = 1 To mvarMaxNumConstParams
                                ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite( _
                                                            CStr(mvarContinousConstraintStatus(i, j)))
                            Next j
                        Next i
                    Else
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(0))
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(0))
                    End If

                Case 2 'area ratio
                    If mvarMaxNumConstParams > 0 Then
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarNumConstraints))
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarMaxNumConstParams))
                        For i = 1 To mvarNumConstraints
                            For j = 1 To mvarMaxNumConstParams
                                ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarContinousConstraintStatus(i, j)))
                            Next j
                        Next i
                    Else
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(0))
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(0))
                    End If
                ' This branch adds the solver's inside diameter and area, the geometry, trimmed
                ' material and size text, the link data, the continuous dimensions and their
                ' discrete counts, then the same constraint block.
                Case 1, 5
                    'maxvelocity, dp/dl, DP
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarSolverIDFeet))
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarSolverAreaSqFt))
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(Geometry))
                    ' Text fields are trimmed but are not passed through CDecimalWrite.
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & Trim(Material)
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & Trim(SolverSize)
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & Trim(SolverMaterialType)
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarLinkData))
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(ContinuousDiaFt))
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(ContinuousWidthFt))
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(ContinuousHeightFt))
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr( _
                                                DiaNumDiscreteFromCont))
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr( _
                                                WidthNumDiscreteFromCont))
                    ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr( _
                                                HeightNumDiscreteFromCont))

                    If mvarMaxNumConstParams > 0 Then
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarNumConstraints))
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(mvarMaxNumConstParams))
                        For i = 1 To mvarNumConstraints
                            For j = 1 To mvarMaxNumConstParams
                                ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite( _
                                                            CStr(mvarContinousConstraintStatus(i, j)))
                            Next j
                        Next i
                    Else
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(0))
                        ArchiveOptimizationOutput = ArchiveOptimizationOutput & "," & CDecimalWrite(CStr(0))
                    End If

            End Select

        End If

    End Function

    ''' <summary>
    ''' Finds the junctions at the pipe's two ends: the one whose icon holds the pipe's end point is
    ''' the downstream junction and the one holding its start point the upstream junction. With
    ''' FastCheck a junction already recorded that still holds its end is kept without a search. An
    ''' end at no junction is left unconnected. Returns the number of connected ends.
    ''' </summary>
    Public Function SetConnectedJcts(Optional ByRef FastCheck As Boolean = True) As Integer
        Dim EndPoint As System.Drawing.PointF
        Dim iEnd As Integer
        Dim SgnPipeTag As Integer
        Dim FoundIndex As Integer
        Dim FoundTag As Integer
        Dim CurIndex As Integer
        Dim JctNum As Integer

        If EXE_Mode Then On Error Resume Next

        SetConnectedJcts = 0
        ' Pass 1 checks the end point with sign +1 (downstream), and pass 2 checks the start point
        ' with sign -1 (upstream), following UpdateJctTag's sign rule.
        For iEnd = 1 To 2
            If iEnd = 1 Then
                EndPoint = PointEnd
                SgnPipeTag = 1
                CurIndex = DownstreamJctIndex
            Else
                EndPoint = PointStart
                SgnPipeTag = -1
                CurIndex = UpstreamJctIndex
            End If

            FoundIndex = 0
            ' CurIndex is range-checked before it indexes JctObj, so a stale or zero index falls
            ' through to the full search.
            If FastCheck And CurIndex > 0 And CurIndex <= MaxJctIndex Then
                If CType(JctObj(CurIndex).GoJunction.Image, Northwoods.Go.GoObject).Bounds.Contains(EndPoint) Then FoundIndex = CurIndex
            End If
            If FoundIndex = 0 Then
                ' When icons overlap, the lowest-indexed junction whose bounds contain the point
                ' wins.
                For JctNum = 1 To MaxJctIndex
                    If Not JctObj(JctNum) Is Nothing Then
                        If CType(JctObj(JctNum).GoJunction.Image, Northwoods.Go.GoObject).Bounds.Contains(EndPoint) Then
                            FoundIndex = JctNum
                            Exit For
                        End If
                    End If
                Next JctNum
            End If

            If FoundIndex > 0 Then
                FoundTag = JctObj(FoundIndex).Number
                SetConnectedJcts = SetConnectedJcts + 1
            Else
                ' An end over no junction gets tag and index 0, which clears any junction recorded
                ' for it.
                FoundTag = 0
            End If
            ' OnlyUpdateTag is True, so the old junction is not asked to remove the pipe here;
            ' SetConnectedPipes rebuilds both junctions' lists below.
            UpdateJctTag(SgnPipeTag, FoundTag, FoundIndex, True)
            ' The junction at this end, and the one it left, take up the pipe's new end in their
            ' own pipe lists (a pipe drawn, moved or renumbered).
            If FoundIndex > 0 Then JctObj(FoundIndex).SetConnectedPipes(FastCheck)
            If CurIndex > 0 And CurIndex <> FoundIndex And CurIndex <= MaxJctIndex Then JctObj(CurIndex).SetConnectedPipes(FastCheck)
        Next iEnd
    End Function

    ''' <summary>
    ''' Checks that the pipe is connected at both ends (unless IgnoreConnections is set) and has a
    ''' length and a flow area with units. The lines are kept for GetPropertyDefinedString-style
    ''' listing and the answer is stored in Defined. With UpdateWorkspace the pipe's label is redrawn
    ''' so the workspace shows the new status.
    ''' </summary>
    Public Function IsPipeDefined(ByVal UpdateWorkspace As Boolean, Optional ByVal IgnoreConnections As Boolean = False) As Boolean
        Dim ReturnDefined As Boolean
        Dim LineOK As Boolean

        If EXE_Mode Then On Error Resume Next

        mvarNumPropDefs = 0
        ReDim mvarPropDefString(3)
        ReDim mvarPropDefStatus(3)
        ReturnDefined = True

        If Not IgnoreConnections Then
            LineOK = (UpstreamJctIndex > 0 And DownstreamJctIndex > 0)
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
            mvarPropDefStatus(mvarNumPropDefs) = IIf(LineOK, 1, 0)
            If Not LineOK Then ReturnDefined = False
        End If

        ' A length counts only when it is positive and its units are set.
        LineOK = (LengthTotal > 0 And UnitsExist(LengthUnits))
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Length"
        mvarPropDefStatus(mvarNumPropDefs) = IIf(LineOK, 1, 0)
        If Not LineOK Then ReturnDefined = False

        ' The size check uses the input area only; a zero or negative area fails it.
        LineOK = (Area(diaChangeEnum.diaInput) > 0)
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Size"
        mvarPropDefStatus(mvarNumPropDefs) = IIf(LineOK, 1, 0)
        If Not LineOK Then ReturnDefined = False

        ' The status is stored in Defined before it is returned, so later reads match this check.
        Defined = ReturnDefined
        IsPipeDefined = ReturnDefined

        If UpdateWorkspace Then UpdateLabel(False)
    End Function

End Class
