' Works out the ordered flow path through a group of selected pipes and loads every group that
' forms such a path into the profile grid and the graph's profile flow paths. FindFlowPath first
' finds the path's two end junctions, either the junctions touched by only one selected pipe or,
' for a closed loop, one chosen junction used as both ends. It then uses the sign of a pipe output
' value to decide which end the flow leaves from, and walks junction to junction to fill the
' ordered pipe and junction arrays. SetupProfileGrid calls it once per general group and builds a
' grid row and a profile flow path only when ReturnMessage comes back empty.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'Added 7/24/14
    Friend Sub FindFlowPath(ByRef SelectedPipeTags() As Integer, ByRef NumPipes As Integer, ByRef PipePathTagArrayOrdered() As Integer, ByRef JctPathTagArrayOrdered() As Integer, ByRef ReturnMessage As String, Optional ByRef AllTransientDataRequired As Boolean = False)
        'Returns the "ordered" arrays of pipes and junctions such that from the first junction, the first pipe takes you to the next junction and the next pipe in the pipe array, and so on.
        'Note the junction array has one more entry than the pipe array since there is always an end junction of the last pipe with the downstream pipe.
        Dim iPipe, iPipeA, iPipeO, iPipeS, PCount, NPairs, DelPair() As Integer
        Dim ign, iJctO, iJctS As Integer
        Dim NDelPairs As Integer = 0
        Dim PipeDir As Single
        Dim PipeDirA As Single
        ' ProxyJcts and ProxyPipes are parallel lists. Entry k pairs an end junction label with
        ' the selected pipe tag that reaches it.
        Dim ProxyJcts(), ProxyPipes(), PipePathOrder() As Integer
        Dim PipeOutParSelect As Integer
        ' Filled by GetPipeOutputVars and indexed by pipe index, not by tag, so lookups go through
        ' PipeIndexFromTag.
        Dim tPipeOutput(MaxPipeIndex) As Double

        '******************************************************************
        ReturnMessage = ""

        ' A zero count is rejected before any indexing, since the later code reads
        ' SelectedPipeTags(1).
        If NumPipes = 0 Then
            ReturnMessage = "No pipes in path."
            Exit Sub
        End If

        'Build SJct array (fill with junction labels that start the group path)
        NPairs = 0
        ' Each end of each pipe is checked against every other selected pipe. An end shared with
        ' exactly one other pipe is an interior junction, an end shared with none is a path end,
        ' and an end shared with two or more is a branch.
        For iPipe = 1 To NumPipes
            iPipeA = PipeIndexFromTag(SelectedPipeTags(iPipe))
            iJctS = PipeObj(iPipeA).UpstreamJctLabel
            ' NDelPairs counts the other selected pipes touching this junction, and DelPair keeps
            ' their tags for the error text.
            NDelPairs = 0
            For ign = 1 To NumPipes
                If ign <> iPipe Then
                    iPipeO = PipeIndexFromTag(SelectedPipeTags(ign))
                    If iJctS = PipeObj(iPipeO).UpstreamJctLabel Then
                        NDelPairs = NDelPairs + 1
                        ReDim Preserve DelPair(NDelPairs)
                        DelPair(NDelPairs) = SelectedPipeTags(ign)
                    End If
                    If iJctS = PipeObj(iPipeO).DownstreamJctLabel Then
                        NDelPairs = NDelPairs + 1
                        ReDim Preserve DelPair(NDelPairs)
                        DelPair(NDelPairs) = SelectedPipeTags(ign)
                    End If
                End If
            Next ign
            ' Two or more other pipes means three or more selected pipes meet at this junction, so
            ' the path would branch.
            If NDelPairs > 1 Then
                ReturnMessage = "The selected pipes do not form a continuous path. Pipes "
                ReturnMessage = ReturnMessage & ToSTR(SelectedPipeTags(iPipe))
                For ign = 1 To NDelPairs
                    ReturnMessage = ReturnMessage & ", " & ToSTR(DelPair(ign))
                Next ign
                ReturnMessage = ReturnMessage & " all have " & ToSTR(iJctS) & " as a connecting junction."
                ReturnMessage = ReturnMessage & " To be continuous, at most 2 pipes should be connected to a junction."
                Exit Sub
            ElseIf NDelPairs = 0 Then
                ' No other selected pipe touches this end, so it is recorded as a candidate end
                ' point of the path.
                NPairs = NPairs + 1
                ReDim Preserve ProxyJcts(NPairs)
                ReDim Preserve ProxyPipes(NPairs)
                ProxyJcts(NPairs) = iJctS
                ProxyPipes(NPairs) = SelectedPipeTags(iPipe)
            End If

            ' Repeats the same neighbour count for the pipe's downstream end, so each pipe can add
            ' zero, one or two end-point pairs.
            iJctO = PipeObj(iPipeA).DownstreamJctLabel
            NDelPairs = 0
            For ign = 1 To NumPipes
                If ign <> iPipe Then
                    iPipeO = PipeIndexFromTag(SelectedPipeTags(ign))
                    If iJctO = PipeObj(iPipeO).UpstreamJctLabel Then
                        NDelPairs = NDelPairs + 1
                        ReDim Preserve DelPair(NDelPairs)
                        DelPair(NDelPairs) = SelectedPipeTags(ign)
                    End If
                    If iJctO = PipeObj(iPipeO).DownstreamJctLabel Then
                        NDelPairs = NDelPairs + 1
                        ReDim Preserve DelPair(NDelPairs)
                        DelPair(NDelPairs) = SelectedPipeTags(ign)
                    End If
                End If
            Next ign
            If NDelPairs > 1 Then
                ReturnMessage = "The selected pipes do not form a continuous path. Pipes "
                ReturnMessage = ReturnMessage & ToSTR(SelectedPipeTags(iPipe))
                For ign = 1 To NDelPairs
                    ReturnMessage = ReturnMessage & ", " & ToSTR(DelPair(ign))
                Next ign
                ReturnMessage = ReturnMessage & " all have " & ToSTR(iJctO) & " as a connecting junction."
                ReturnMessage = ReturnMessage & " To be continuous, at most 2 pipes should be connected to a junction."
                Exit Sub
            ElseIf NDelPairs = 0 Then
                NPairs = NPairs + 1
                ReDim Preserve ProxyJcts(NPairs)
                ProxyJcts(NPairs) = iJctO
                ReDim Preserve ProxyPipes(NPairs)
                ProxyPipes(NPairs) = SelectedPipeTags(iPipe)
            End If
        Next iPipe
        ' A simple path gives exactly 2 pairs; a single pipe, for example, adds both of its own
        ' ends. More than 2 means several separate pieces, 1 has no clear second end, and 0 means
        ' every junction is shared by exactly two pipes, i.e. a closed loop.
        If NPairs > 2 Then
            ' The pipe list in the message is read from ProxyPipes after RemDupsInIntArray has
            ' been applied to it with NPairs as the count.
            Call RemDupsInIntArray(ProxyPipes, NPairs)
            ReturnMessage = "The selected pipes do not form a continuous path. Pipes "
            For ign = 1 To NPairs
                ReturnMessage = ReturnMessage & ToSTR(ProxyPipes(ign))
                If ign < NPairs Then
                    ReturnMessage = ReturnMessage & ", "
                End If
            Next ign
            ReturnMessage = ReturnMessage & " all are connected to junctions that end a path."
            ReturnMessage = ReturnMessage & " To be continuous, only 2 pipes should be connected"
            ReturnMessage = ReturnMessage & " junctions that end paths."
            Exit Sub
        ElseIf NPairs = 1 Then
            ' With only one recorded end, the path cannot be given both a start and a finish.
            ReturnMessage = "The selected pipes do not form a continuous path. Only pipe "
            ReturnMessage = ReturnMessage & ToSTR(ProxyPipes(1))
            ReturnMessage = ReturnMessage & " connected to " & ToSTR(ProxyJcts(1))
            ReturnMessage = ReturnMessage & " is an end point to the path."
            ReturnMessage = ReturnMessage & " To be continuous, 2 pipes should be connected"
            ReturnMessage = ReturnMessage & " to end point junctions."
            Exit Sub
        ElseIf NPairs = 0 Then
            ' Closed loop: one junction is picked and used as both the start and the end. The two
            ' pipes meeting there become the two end pipes.
            NPairs = 2
            ReDim Preserve ProxyJcts(NPairs)
            ReDim Preserve ProxyPipes(NPairs)
            ProxyJcts(1) = 0
            ' Pipes are scanned in selection order. For each pipe, a JctType 2 junction at either
            ' end is preferred over a JctType 4 one, and the first pipe with any match wins. If
            ' pipe 1 has a type 4 end and pipe 3 a type 2 end, pipe 1's type 4 junction is chosen.
            For iPipe = 1 To NumPipes 'Looking for last junction in path
                iPipeO = PipeIndexFromTag(SelectedPipeTags(iPipe))
                With PipeObj(iPipeO)
                    If JctObj(.JctIndexAtPipeEnd(1)).JctType = 2 Then
                        ProxyJcts(1) = JctObj(.JctIndexAtPipeEnd(1)).Number 'Chose pipe with a pump at its end
                    ElseIf JctObj(.JctIndexAtPipeEnd(2)).JctType = 2 Then
                        ProxyJcts(1) = JctObj(.JctIndexAtPipeEnd(2)).Number 'Chose pipe with a pump at its end
                    ElseIf JctObj(.JctIndexAtPipeEnd(1)).JctType = 4 Then
                        ProxyJcts(1) = JctObj(.JctIndexAtPipeEnd(1)).Number ' Chose pipe with a tank at its end
                    ElseIf JctObj(.JctIndexAtPipeEnd(2)).JctType = 4 Then
                        ProxyJcts(1) = JctObj(.JctIndexAtPipeEnd(2)).Number ' Chose pipe with a tank at its end
                    End If
                    If ProxyJcts(1) > 0 Then Exit For
                End With
            Next iPipe
            ' With no such junction on any pipe, the first selected pipe's end-1 junction is used.
            If ProxyJcts(1) = 0 Then 'no pumps so choose the first pipe and its first junction
                iPipeO = PipeIndexFromTag(SelectedPipeTags(1))
                ProxyJcts(1) = JctObj(PipeObj(iPipeO).JctIndexAtPipeEnd(1)).Number
            End If

            ' Both ends of a loop are the same junction label. iJctO switches to its junction
            ' index, because JctIndexAtPipeEnd returns indices.
            ProxyJcts(2) = ProxyJcts(1) 'the other one is the same
            iJctO = JctIndexFromTag(ProxyJcts(1)) 'find the two pipes adjoined to this junction
            ProxyPipes(1) = 0
            ProxyPipes(2) = 0
            ' Which end pipe goes into slot 1 or 2 depends on which pipe end sits at the junction
            ' and on the sign of OutputFlowPipe. The scan stops once both slots are non-zero.
            For iPipe = 1 To NumPipes 'Looking for the two pipes connected to the last junction in path
                iPipeO = PipeIndexFromTag(SelectedPipeTags(iPipe))
                With PipeObj(iPipeO)
                    If .JctIndexAtPipeEnd(1) = iJctO Then
                        If .OutputFlowPipe >= 0 Then
                            ProxyPipes(1) = .Number
                        Else
                            ProxyPipes(2) = .Number
                        End If
                    End If
                    If .JctIndexAtPipeEnd(2) = iJctO Then
                        If .OutputFlowPipe >= 0 Then
                            ProxyPipes(2) = .Number
                        Else
                            ProxyPipes(1) = .Number
                        End If
                    End If
                End With
                If ProxyPipes(1) > 0 And ProxyPipes(2) > 0 Then Exit For
            Next iPipe
            ' Fewer than two pipes found at the chosen loop junction leaves no usable pair of
            ' ends.
            If ProxyPipes(1) = 0 Or ProxyPipes(2) = 0 Then
                Call WriteLog()
                ReturnMessage = "There was an error finding the flow path"
                Exit Sub
            End If
        End If
        'Resolve flow direction of pipes with zero velocity using the J1-J2 and FlowDir (FlowDir could be negative)
        PipeOutParSelect = 4
        ' Only the sign of each value is used below. A positive value is read as flow from the
        ' pipe's upstream junction label toward its downstream label, and a negative value as the
        ' reverse.
        Call GetPipeOutputVars(tPipeOutput, PipeOutParSelect, COMPDATA.ParameterData.PreferredUnits(5), 0, True, True, -1, False, 3)
        PipeDir = tPipeOutput(PipeIndexFromTag(ProxyPipes(1)))
        PipeDirA = tPipeOutput(PipeIndexFromTag(ProxyPipes(2)))

        iPipe = PipeIndexFromTag(ProxyPipes(1))
        iPipeA = PipeIndexFromTag(ProxyPipes(2))

        ' The four tests below reject end pairs whose flow either enters the path at both ends or
        ' leaves it at both ends. Here both pipes start at their end junctions with positive flow,
        ' so flow runs into the path from both ends.
        If PipeObj(iPipe).UpstreamJctLabel = ProxyJcts(1) And PipeDir > 0.0 And PipeObj(iPipeA).UpstreamJctLabel = ProxyJcts(2) And PipeDirA > 0.0 Then
            ReturnMessage = "The selected pipes form a continuous path, but"
            ReturnMessage = ReturnMessage & " the flow apparently is inward at both ends (Pipes "
            ReturnMessage = ReturnMessage & ToSTR(ProxyPipes(1)) & " and " & ToSTR(ProxyPipes(2)) & ")."
            ReturnMessage = ReturnMessage & " The proper flow direction cannot be resolved so the"
            ReturnMessage = ReturnMessage & " graph cannot be created."
        ElseIf PipeObj(iPipe).DownstreamJctLabel = ProxyJcts(1) And PipeDir > 0.0 And PipeObj(iPipeA).DownstreamJctLabel = ProxyJcts(2) And PipeDirA > 0.0 Then
            ReturnMessage = "The selected pipes form a continuous path, but"
            ReturnMessage = ReturnMessage & " the flow apparently is outward at both ends (Pipes "
            ReturnMessage = ReturnMessage & ToSTR(ProxyPipes(1)) & " and " & ToSTR(ProxyPipes(2)) & ")."
            ReturnMessage = ReturnMessage & " The proper flow direction cannot be resolved so the"
            ReturnMessage = ReturnMessage & " graph cannot be created."
        ElseIf PipeObj(iPipe).UpstreamJctLabel = ProxyJcts(1) And PipeDir < 0.0 And PipeObj(iPipeA).DownstreamJctLabel = ProxyJcts(2) And PipeDirA > 0.0 Then
            ReturnMessage = "The selected pipes form a continuous path, but"
            ReturnMessage = ReturnMessage & " the flow apparently is outward at both ends (Pipes "
            ReturnMessage = ReturnMessage & ToSTR(ProxyPipes(1)) & " and " & ToSTR(ProxyPipes(2)) & ")."
            ReturnMessage = ReturnMessage & " The proper flow direction cannot be resolved so the"
            ReturnMessage = ReturnMessage & " graph cannot be created."
        ElseIf PipeObj(iPipe).DownstreamJctLabel = ProxyJcts(1) And PipeDir < 0.0 And PipeObj(iPipeA).UpstreamJctLabel = ProxyJcts(2) And PipeDirA > 0.0 Then
            ReturnMessage = "The selected pipes form a continuous path, but"
            ReturnMessage = ReturnMessage & " the flow apparently is inward at both ends (Pipes "
            ReturnMessage = ReturnMessage & ToSTR(ProxyPipes(1)) & " and " & ToSTR(ProxyPipes(2)) & ")."
            ReturnMessage = ReturnMessage & " The proper flow direction cannot be resolved so the"
            ReturnMessage = ReturnMessage & " graph cannot be created."
        Else 'Finally have 1 start point and 1 end point
            ' ReDim without Preserve zeroes the arrays. The later zero checks rely on this to spot
            ' positions the walk never filled.
            ReDim PipePathTagArrayOrdered(NumPipes)
            ReDim JctPathTagArrayOrdered(NumPipes + 1)
            ReDim PipePathOrder(NumPipes)
            'Start by ordering the first two pipes
            If PipeObj(iPipe).UpstreamJctLabel = ProxyJcts(1) And PipeDir >= 0.0 Then 'First start point found has flow outward
            ElseIf PipeObj(iPipe).DownstreamJctLabel = ProxyJcts(1) And PipeDir < 0.0 Then 'First start point found has flow outward
            ElseIf PipeObj(iPipeA).UpstreamJctLabel = ProxyJcts(2) And PipeDirA >= 0.0 Then 'First start point found has flow outward
            ElseIf PipeObj(iPipeA).DownstreamJctLabel = ProxyJcts(2) And PipeDirA < 0.0 Then 'First start point found has flow outward
            Else
                'None of the start points found has flow being outward so flow is inward at both ends and ReverseOrder will set values of 0
                'which will cause the error message of "The selected pipes form a continuous path, but the flow apparently is both in and out at junction ...+ " of old code.
                'Will return message at end of this subroutine.
                PipeDir = 0.0
                ' None of the four outward-start tests matched, so both directions are set to
                ' zero. This sends the next block into its zero-flow branch, which picks a start
                ' by orientation alone.
                PipeDirA = 0.0
            End If
            ' Zero flow here may come from the forced reset above or from genuinely zero values.
            ' The start pipe is the first end pipe whose upstream label is at its end junction, so
            ' it is walked in its own direction.
            If PipeDir = 0.0 And PipeDirA = 0.0 Then 'Indicates inward flow at both ends Spipes and SPipesA
                If PipeObj(iPipe).UpstreamJctLabel = ProxyJcts(1) Then
                    PipePathTagArrayOrdered(1) = ProxyPipes(1) 'order pipes from pump outlet
                    JctPathTagArrayOrdered(1) = ProxyJcts(1)
                    PipePathTagArrayOrdered(NumPipes) = ProxyPipes(2) 'other pipe pair element
                    JctPathTagArrayOrdered(NumPipes + 1) = ProxyJcts(2)
                    PipePathOrder(1) = 1
                    iJctS = PipeObj(iPipe).DownstreamJctLabel
                ElseIf PipeObj(iPipeA).UpstreamJctLabel = ProxyJcts(2) Then
                    PipePathTagArrayOrdered(1) = ProxyPipes(2) 'order pipes from pump outlet
                    JctPathTagArrayOrdered(1) = ProxyJcts(2)
                    PipePathTagArrayOrdered(NumPipes) = ProxyPipes(1) 'other pipe pair element
                    JctPathTagArrayOrdered(NumPipes + 1) = ProxyJcts(1)
                    PipePathOrder(1) = 1
                    iJctS = PipeObj(iPipeA).DownstreamJctLabel
                Else
                    ' Neither end pipe starts at its end junction, so pipe 1 is used. iJctS is
                    ' still taken from its downstream label.
                    PipePathTagArrayOrdered(1) = ProxyPipes(1) 'order pipes from arbitrary junction
                    JctPathTagArrayOrdered(1) = ProxyJcts(1)
                    PipePathTagArrayOrdered(NumPipes) = ProxyPipes(2) 'other pipe pair element
                    JctPathTagArrayOrdered(NumPipes + 1) = ProxyJcts(2)
                    PipePathOrder(1) = 1
                    iJctS = PipeObj(iPipe).DownstreamJctLabel
                End If
            ElseIf PipeObj(iPipe).UpstreamJctLabel = ProxyJcts(1) And PipeDir > 0.0 Then
                ' From here on, the start is the end pipe whose flow leaves its end junction into
                ' the path. PipePathOrder is 1 when a pipe is walked upstream to downstream and -1
                ' when walked against its orientation, and iJctS becomes the far junction to
                ' search from.
                PipePathTagArrayOrdered(1) = ProxyPipes(1) 'order pipes from pump outlet
                JctPathTagArrayOrdered(1) = ProxyJcts(1)
                PipePathTagArrayOrdered(NumPipes) = ProxyPipes(2) 'other pipe pair element
                JctPathTagArrayOrdered(NumPipes + 1) = ProxyJcts(2)
                PipePathOrder(1) = 1
                iJctS = PipeObj(iPipe).DownstreamJctLabel
            ElseIf PipeObj(iPipe).DownstreamJctLabel = ProxyJcts(1) And PipeDir < 0.0 Then 'First start point found has flow outward
                ' The downstream label is at the end junction and the flow is negative, so the
                ' pipe is walked backward: order -1, and the next junction is its upstream label.
                PipePathTagArrayOrdered(1) = ProxyPipes(1) 'order pipes from pump outlet
                JctPathTagArrayOrdered(1) = ProxyJcts(1)
                PipePathTagArrayOrdered(NumPipes) = ProxyPipes(2) 'other pipe pair element
                JctPathTagArrayOrdered(NumPipes + 1) = ProxyJcts(2)
                PipePathOrder(1) = -1
                iJctS = PipeObj(iPipe).UpstreamJctLabel
            ElseIf PipeObj(iPipeA).UpstreamJctLabel = ProxyJcts(2) And PipeDirA > 0.0 Then
                PipePathTagArrayOrdered(1) = ProxyPipes(2) 'order pipes from pump outlet
                JctPathTagArrayOrdered(1) = ProxyJcts(2)
                PipePathTagArrayOrdered(NumPipes) = ProxyPipes(1) 'other pipe pair element
                JctPathTagArrayOrdered(NumPipes + 1) = ProxyJcts(1)
                PipePathOrder(1) = 1
                iJctS = PipeObj(iPipeA).DownstreamJctLabel
            ElseIf PipeObj(iPipeA).DownstreamJctLabel = ProxyJcts(2) And PipeDirA < 0.0 Then 'First start point found has flow outward
                PipePathTagArrayOrdered(1) = ProxyPipes(2) 'order pipes from pump outlet
                JctPathTagArrayOrdered(1) = ProxyJcts(2)
                PipePathTagArrayOrdered(NumPipes) = ProxyPipes(1) 'other pipe pair element
                JctPathTagArrayOrdered(NumPipes + 1) = ProxyJcts(1)
                PipePathOrder(1) = -1
                iJctS = PipeObj(iPipeA).UpstreamJctLabel
                'Below is used if flow through both pipes is 0??
            ElseIf (PipeDir = 0.0 And PipeObj(iPipeA).DownstreamJctLabel = ProxyJcts(2) And PipeDirA > 0.0) Or (PipeObj(iPipeA).UpstreamJctLabel = ProxyJcts(2) And PipeDirA < 0.0) Then
                ' By And/Or precedence, the second alternative does not include the PipeDir = 0.0
                ' test. Either way, flow leaves the path through pipe 2 at end 2, so the walk
                ' starts from pipe 1 forward.
                PipePathTagArrayOrdered(1) = ProxyPipes(1) 'order pipes from pump outlet
                JctPathTagArrayOrdered(1) = ProxyJcts(1)
                PipePathTagArrayOrdered(NumPipes) = ProxyPipes(2) 'other pipe pair element
                JctPathTagArrayOrdered(NumPipes + 1) = ProxyJcts(2)
                PipePathOrder(1) = 1
                iJctS = PipeObj(iPipe).DownstreamJctLabel
            Else
                ' No start could be chosen from the end pipes' orientation and flow signs.
                ReturnMessage = "Could not form a well defined continuous path for selected pipes."
                ReturnMessage = ReturnMessage & " Graph cannot be created."

                Exit Sub
            End If


            ' Chain walk: for each next position, find the selected pipe that touches iJctS and is
            ' not the previous pipe. Example: P10 J1→J2, P11 J3→J2 and P12 J3→J4, starting at P10
            ' from J1, gives pipes 10, 11, 12, junctions J1, J2, J3 and the preset J4, and orders
            ' 1, -1, 1.
            For PCount = 2 To NumPipes
                For ign = 1 To NumPipes
                    iPipeS = PipeIndexFromTag(SelectedPipeTags(ign))
                    If PipeObj(iPipeS).UpstreamJctLabel = iJctS Then
                        ' Only the immediately previous pipe is skipped. That is enough because
                        ' every interior junction was checked above to touch at most two selected
                        ' pipes. The Exit For leaves only the inner scan.
                        If Not PipePathTagArrayOrdered(PCount - 1) = SelectedPipeTags(ign) Then
                            PipePathTagArrayOrdered(PCount) = SelectedPipeTags(ign)
                            ' The junction stored at position PCount is the one shared with the
                            ' previous pipe, so junction k always lies before pipe k.
                            JctPathTagArrayOrdered(PCount) = PipeObj(PipeIndexFromTag(SelectedPipeTags(ign))).UpstreamJctLabel
                            PipePathOrder(PCount) = 1
                            iJctS = PipeObj(PipeIndexFromTag(SelectedPipeTags(ign))).DownstreamJctLabel
                            Exit For
                        End If
                    ElseIf PipeObj(iPipeS).DownstreamJctLabel = iJctS Then
                        If Not PipePathTagArrayOrdered(PCount - 1) = SelectedPipeTags(ign) Then
                            PipePathTagArrayOrdered(PCount) = SelectedPipeTags(ign)
                            JctPathTagArrayOrdered(PCount) = PipeObj(PipeIndexFromTag(SelectedPipeTags(ign))).DownstreamJctLabel
                            ' The pipe meets iJctS at its downstream end, so it is walked in
                            ' reverse and the search continues from its upstream label.
                            PipePathOrder(PCount) = -1
                            iJctS = PipeObj(PipeIndexFromTag(SelectedPipeTags(ign))).UpstreamJctLabel
                            Exit For
                        End If
                    End If
                Next ign
            Next PCount
            ' A zero slot means the walk found no pipe at some junction. This happens when the
            ' selection splits into a path plus a separate loop.
            For PCount = 1 To NumPipes
                If PipePathTagArrayOrdered(PCount) = 0 Then
                    ReturnMessage = "The selected pipes and junctions do not form a single continuous path."
                    Exit Sub
                End If
            Next PCount
            For PCount = 1 To NumPipes + 1
                If JctPathTagArrayOrdered(PCount) = 0 Then
                    ReturnMessage = "The selected pipes and junctions do not form a single continuous path."
                    Exit Sub
                End If
            Next PCount
            ' Pairwise comparison for any pipe tag placed twice, which would mean the walk turned
            ' back on itself instead of covering every selected pipe.
            For iPipe = 1 To NumPipes
                For ign = 1 To NumPipes
                    If Not ign = iPipe Then
                        If PipePathTagArrayOrdered(iPipe) = PipePathTagArrayOrdered(ign) Then
                            ReturnMessage = "The selected pipes and junctions do not form a single continuous path."
                            Exit Sub
                        End If
                    End If
                Next ign
            Next iPipe

        End If
    End Sub
    'Added 7/24/14
    Private Sub SetupProfileGrid()
        ' Rebuilds the profile grid and the graph's profile flow-path list together, so grid row r
        ' (from 1) matches flow path r. It does nothing when there is no output or no workspace
        ' groups.
        If OutputData.IsThereOutput Then
        Else
            Exit Sub
        End If
        If WkspGroups Is Nothing Then Exit Sub

        Dim iGroup, iPipe, iRow, NumP, col As Integer
        Dim ListOfPipeTags(1) As Integer
        Dim D(1) As Integer
        Dim JD(1) As Integer
        Dim DR As String
        Dim ign As Boolean

        With GRD_ProfilePipes
            iRow = 0
            ' Drops all data rows and keeps only the header row, so the loop below appends rows
            ' from scratch.
            .Rows = 1
            .Cols = 4

            ' Cleared together with the grid rows so that NumProfileFlowPaths, used below as the
            ' newest path's index, lines up with each new row.
            FORMGraph.GraphGrTransObj.ClearProfileFlowPaths(False)
            .ShowButtons = ShowButtonsEnum.Always

            .TextMatrix(iRow, 0) = ""
            .TextMatrix(iRow, 1) = "Pipe Group"
            .TextMatrix(iRow, 2) = "Start Pipe"
            .TextMatrix(iRow, 3) = "Common"

            ' The group-name column is read-only. The checkbox, start-pipe and common columns stay
            ' editable.
            .ColumnCollection(0).AllowEditing = True
            .ColumnCollection(1).AllowEditing = False
            .ColumnCollection(2).AllowEditing = True
            .ColumnCollection(3).AllowEditing = True

            For iGroup = 1 To WkspGroups.NumGroups
                ' Only general-type groups that contain pipes are tried as flow paths.
                If (WkspGroups(iGroup).NumPipes > 0) And (WkspGroups(iGroup).GroupType = CGroup.grouptypeEnum.grouptypeGeneral) Then 'Added 3/18/12, changed 12/6/13 to have only group type GroupIsGeneral

                    GetPipeTagsFromGroup(WkspGroups(iGroup), ListOfPipeTags, NumP)
                    Try
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                            If Opt_ProfileAnimateOutput.Checked Then
                                ' The sixth argument of FindFlowPath is passed only for transient
                                ' analyses with the animate-output option checked. ign is not
                                ' reset inside the loop.
                                ign = True
                            End If
                            FindFlowPath(ListOfPipeTags, NumP, D, JD, DR, ign)
                        Else
                            FindFlowPath(ListOfPipeTags, NumP, D, JD, DR)
                        End If
                    Catch ex As Exception
                        ' An exception inside FindFlowPath is turned into a non-empty message, so
                        ' that group is skipped like any other failed path.
                        DR = ex.Message
                    End Try
                    ' Only groups that form a valid path get a row and a profile flow path. Failed
                    ' groups are left out without a message.
                    If Len(DR) = 0 Then
                        .Rows = .Rows + 1
                        iRow = .Rows - 1
                        .TextMatrix(iRow, 1) = WkspGroups(iGroup).GroupName
                        .Cell(CellPropertySettings.flexcpChecked, iRow, 0, iRow, 0) = CellCheckedSettings.flexUnchecked
                        ' RowData keeps the group index so the row can be traced back to its group
                        ' in WkspGroups.
                        .RowData(iRow) = iGroup
                        FORMGraph.GraphGrTransObj.AddProfileFlowPath()
                        For iPipe = 1 To NumP  '  added 2/1/08
                            ' Pipes are added in FindFlowPath's ordered sequence, not in the
                            ' group's own order.
                            FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).AddPipe(D(iPipe))
                        Next iPipe

                        'For all data graph defined to have start point marked as first pipe so put highest pipe number common junction here
                        If FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).PipeIndexFirst > 0 Then
                            ' When the new flow path reports a first pipe index, its display name
                            ' fills both the start and common columns. Otherwise the plain tag of
                            ' the first ordered pipe is shown.
                            .TextMatrix(iRow, 2) = PipeObj(FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).PipeIndexFirst).NumberAndName(False, 1, True)
                            .TextMatrix(iRow, 3) = .TextMatrix(iRow, 2)
                        Else
                            .TextMatrix(iRow, 2) = CStr(D(1))
                            .TextMatrix(iRow, 3) = .TextMatrix(iRow, 2)
                        End If

                        ' The common pipe starts as the first pipe in path order, to match the
                        ' text placed in column 3.
                        FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).PipeTagCommon = D(1)


                        ' A path of NumP pipes has NumP + 1 junctions, including both end
                        ' junctions.
                        For iPipe = 1 To NumP + 1
                            FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).AddJct(JD(iPipe))
                        Next iPipe
                        FORMGraph.GraphGrTransObj.ProfileFlowPaths(FORMGraph.GraphGrTransObj.NumProfileFlowPaths).GroupName = .TextMatrix(iRow, 1)

                        ' Cell data 1 in the start and common cells marks paths with more than one
                        ' pipe, and 0 marks single-pipe paths.
                        If NumP > 1 Then
                            .Cell(CellPropertySettings.flexcpData, iRow, 2, iRow, 2) = 1
                            .Cell(CellPropertySettings.flexcpData, iRow, 3, iRow, 3) = 1
                        Else
                            .Cell(CellPropertySettings.flexcpData, iRow, 2, iRow, 2) = 0
                            .Cell(CellPropertySettings.flexcpData, iRow, 3, iRow, 3) = 0
                        End If

                    End If
                End If
            Next iGroup

            ' Column alignment is set only when at least one path was added; the checkbox pictures
            ' in column 0 are centred.
            If FORMGraph.GraphGrTransObj.NumProfileFlowPaths > 0 Then
                col = 0
                .ColAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                .Cell(CellPropertySettings.flexcpPictureAlignment, 1, col, .Rows - 1, col) = PictureAlignmentSettings.flexPicAlignCenterCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                .AutoSize(col)
                col = 1
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                col = 2
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter
                col = 3
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterCenter
            Else
                ' With no profile flow paths, a path-type selection of index 1 is put back to
                ' index 0.
                If cmb_ProfilePathType.SelectedIndex = 1 Then
                    cmb_ProfilePathType.SelectedIndex = 0
                End If
            End If
            .AutoSizeCols()
        End With

        ' Reached only after the grid has been rebuilt from the current groups. The early exits
        ' above leave the change flag set.
        WkspGroups.ClearChangeFlag()


    End Sub

End Class
