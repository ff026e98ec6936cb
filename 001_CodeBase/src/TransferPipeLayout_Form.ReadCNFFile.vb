' Turns a pipe-stress neutral file into drawable pipe objects, and adds helper routines for EPA
' network data. ReadCNFFile works in stages that share the form's CNF, nodes, NodePoints and
' PCFObjs members. It collects every node name, gives each node an absolute point by walking
' element deltas from known coordinates, and builds a pipe with start and end points for each
' element. Bends, rigids, reducers, flanges and intersections are kept in a separate list and
' added after all pipes, and finalizing comes last. The EPA helpers scan 1-based pipe, junction
' and curve arrays to classify nodes, correct pipe direction and look up curves.
Imports Microsoft.VisualBasic.FileIO
Imports IO = System.IO
Imports System.Math

Partial Friend Class TransferPipeLayout_Form
    Inherits System.Windows.Forms.Form

#Region "Members"
#End Region

    ''' <summary>
    ''' Builds the object list from scratch: an empty path returns at once and leaves the current
    ''' objects alone, and any other path clears PCFObjs and NodePoints first. Element node pairs
    ''' are the only topology; coordinates come from the file's Coords table where present and are
    ''' otherwise derived by adding element deltas.
    ''' </summary>
    Public Sub ReadCNFFile(ByVal sFile As String)
        If sFile = "" Then Exit Sub
        PCFObjs.Clear()
        Dim objs As New List(Of PCFObject)
        CNF = New CaesarNeutralFile(sFile)
        Dim elements As List(Of CaesarNeutralFile.CNFElement) = CNF.Elements
        PCFObjs.CoordUnits = PCFObjects.TranslateUnits(CNF.UnitData.LengthLabel)
        NodePoints.Clear()

        'need the nodePoints list before getting the intersections
        nodes = New Dictionary(Of String, Cnode)
        ' Holds start and end points keyed "From-To"; the pipe pass later reads each pipe's two
        ' points from here.
        Dim nodesProcessed As New Dictionary(Of String, Cnode)
        ' Every node named by any element gets a key holding Nothing, so the later Item lookups
        ' never miss and Nothing means "position not known yet".
        For Each e As CaesarNeutralFile.CNFElement In elements
            If Not NodePoints.ContainsKey(e.FromNode) Then NodePoints.Add(e.FromNode, Nothing)
            If Not NodePoints.ContainsKey(e.ToNode) Then NodePoints.Add(e.ToNode, Nothing)
        Next

        'in order for Go diagrams to work need a start point.  Will use the first node in the is a REST file, else 0, 0, 0
        Dim bUseFirstNode As Boolean = True

        ' Duplicate From-To pairs keep only the first element's delta. Only the first new element
        ' seeds a start point, taken from Coords or else the origin.
        For Each e As CaesarNeutralFile.CNFElement In elements
            If Not nodes.ContainsKey(e.FromNode & "-" & e.ToNode) Then
                Dim node As New Cnode
                node.FromNode = e.FromNode
                node.ToNode = e.ToNode
                node.PointDelta = New PCFPoint("END-POINT", e.DeltaX, e.DeltaY, e.DeltaZ, e.Diameter, e.ToNode)
                nodes.Add(e.FromNode & "-" & e.ToNode, node)

                Dim SPoint As PCFPoint
                If bUseFirstNode Then
                    If CNF.Coords.ContainsKey(e.FromNode) Then
                        SPoint = New PCFPoint("END-POINT", CNF.Coords(e.FromNode).X, CNF.Coords(e.FromNode).Y, CNF.Coords(e.FromNode).Z, 0, e.FromNode)
                    Else
                        SPoint = New PCFPoint("END-POINT", 0, 0, 0, 0, e.FromNode)
                    End If
                    NodePoints(e.FromNode) = SPoint
                    bUseFirstNode = False
                End If
            End If
        Next
        'now we have the startPoints from the rest file, we can apply them to the coords
        For Each key In CNF.Coords.Keys
            ' Coords entries take priority over the seed and may also add node keys that no
            ' element uses.
            Dim SPoint = New PCFPoint("END-POINT", CNF.Coords(key).X, CNF.Coords(key).Y, CNF.Coords(key).Z, 0, key)
            NodePoints(key) = SPoint
        Next

        ' unprocessed starts at -1 so the loop runs at least once. lastNoOfUnprocessed remembers
        ' the previous pass's count to detect a pass that made no progress.
        Dim unprocessed As Integer = -1
        Dim lastNoOfUnprocessed As Integer = 0
        Dim unprocessedNode As Integer
        'first pass on the diagram to setSpoints adjacent to ones read from the restart file
        Do Until unprocessed = 0

            ' Each pass pushes known positions along elements both ways. Points are rewritten on
            ' every pass, not only when missing, so a node reached by several elements ends with
            ' the value from the last element visited.
            unprocessed = 0
            For Each node In nodes.Values

                Dim nodefromNode As PCFPoint
                nodefromNode = NodePoints.Item(node.FromNode)
                If nodefromNode Is Nothing Then
                    If unprocessed = 0 Then
                        ' Only the first missing node met in a pass is remembered; it is the one
                        ' seeded if the pass stalls.
                        unprocessedNode = node.FromNode
                    End If
                    unprocessed += 1
                Else
                    ' Forward step: To = From + delta. For example, From at (0,0,0) with delta
                    ' (5,0,-2) puts To at (5,0,-2).
                    Dim SPoint As New PCFPoint("END-POINT", nodefromNode.X + node.PointDelta.X, nodefromNode.Y + node.PointDelta.Y, nodefromNode.Z + node.PointDelta.Z, 0, node.ToNode)
                    NodePoints(node.ToNode) = SPoint
                End If

                Dim nodeToNode As PCFPoint
                nodeToNode = NodePoints.Item(node.ToNode)
                If nodeToNode Is Nothing Then
                    If unprocessed = 0 Then
                        unprocessedNode = node.ToNode
                    End If
                    unprocessed += 1
                Else
                    ' Backward step: From = To - delta, so a chain can also be filled in from a
                    ' known downstream node.
                    Dim SPoint As New PCFPoint("END-POINT", nodeToNode.X - node.PointDelta.X, nodeToNode.Y - node.PointDelta.Y, nodeToNode.Z - node.PointDelta.Z, 0, node.FromNode)
                    NodePoints(node.FromNode) = SPoint
                End If
            Next
            'at top of this while loop the number of unprocessed nodes should be decreasing
            If unprocessed > 0 Then
                ' Same count as the last pass means no progress; this happens for groups of
                ' elements not linked to any located node. Seeding one node lets the next pass
                ' spread from it. The stored count starts at 0, so seeding needs two equal counts
                ' in a row.
                If lastNoOfUnprocessed = unprocessed Then
                    'no nodes have been processed put a starting point in
                    If CNF.Coords.ContainsKey(unprocessedNode) Then
                        NodePoints(unprocessedNode) = New PCFPoint("END-POINT", CNF.Coords(unprocessedNode).X, CNF.Coords(unprocessedNode).Y, CNF.Coords(unprocessedNode).Z, 0, unprocessedNode)
                    Else
                        NodePoints(unprocessedNode) = New PCFPoint("END-POINT", 0, 0, 0, 0, unprocessedNode)
                    End If
                Else
                    lastNoOfUnprocessed = unprocessed
                End If
            End If

        Loop

        Dim key1 As String = ""


        ' Copies each element's derived endpoints into nodesProcessed and sets Elevation from Y,
        ' so Y is taken as the vertical axis.
        For Each Node In nodes.Values
            key1 = Node.FromNode.ToString & "-" & Node.ToNode.ToString
            If Not nodesProcessed.ContainsKey(key1) Then
                ' PCFPoint is tested with Is Nothing, so it is a reference type; setting Elevation
                ' here changes the same point object held in NodePoints, which the later Elevation
                ' lookup reads.
                Node.PointStart = NodePoints.Item(Node.FromNode)
                Node.PointEnd = NodePoints.Item(Node.ToNode)
                Node.PointStart.Elevation = Node.PointStart.Y
                Node.PointEnd.Elevation = Node.PointEnd.Y

                nodesProcessed.Add(key1, Node)
            End If
            ' Also walks any ToNodes linked to this node and stores them under a "From-subFrom"
            ' key, unless that key is already taken.
            For Each subNode In Node.ToNodes
                key1 = Node.FromNode.ToString & "-" & subNode.FromNode.ToString
                If nodesProcessed.ContainsKey(key1) Then Continue For
                Dim subcNode = New Cnode
                subcNode.PointStart = Node.PointEnd
                subcNode.PointEnd = subNode.PointEnd
                Node.PointStart.Elevation = Node.PointStart.Y
                Node.PointEnd.Elevation = Node.PointEnd.Y
                nodesProcessed.Add(key1, subNode)
            Next
        Next


        ' iPoints gives each pipe a 1-based sequence number in element order.
        Dim iPoints As Integer = 1
        For Each ele In elements
            Dim pipe As New PCFObject(PCFObjectTypeEnum.Pipe)
            pipe.PCFOriginalType = "Element"
            pipe.PCFFromNode = ele.FromNode
            pipe.PCFToNode = ele.ToNode
            pipe.PCFTypeIndex = iPoints
            iPoints += 1
            pipe.PCFMisc = ele.ToString
            ' Bore is outside diameter minus two walls, for example 10.75 - 2 × 0.365 = 10.02.
            pipe.PropDiameter = ele.Diameter - (2 * ele.WallThickness)
            pipe.PropDiameterUnits = PCFObjects.TranslateUnits(CNF.UnitData.DiameterLabel)
            PCFObjs.BoreUnits = PCFObjects.TranslateUnits(CNF.UnitData.DiameterLabel)
            pipe.PropLengthUnits = PCFObjects.TranslateUnits(CNF.UnitData.LengthLabel)
            PCFObjs.Add(pipe)
            Try
                Dim p4 As PCFPoint
                ' Both points are copies carrying the pipe's bore as diameter, so changes to the
                ' pipe's points do not change NodePoints. A key missing from nodesProcessed lands
                ' in the Catch, and that pipe is left with no points.
                p4 = nodesProcessed.Item(pipe.PCFFromNode & "-" & pipe.PCFToNode).PointStart
                pipe.PCFPoints.Add(New PCFPoint("END-POINT", p4.X, p4.Y, p4.Z, pipe.PropDiameter, p4.DisplayInfo))
                p4 = nodesProcessed.Item(pipe.PCFFromNode & "-" & pipe.PCFToNode).PointEnd
                pipe.PCFPoints.Add(New PCFPoint("END-POINT", p4.X, p4.Y, p4.Z, pipe.PropDiameter, p4.DisplayInfo))
            Catch ex As Exception
                Stop
            End Try

            ' Component indexes are 1-based and 0 means none. Index n reads list item n-1 only
            ' when the list has at least n entries; otherwise the text notes the missing index.
            If ele.BendIndex > 0 Then
                Dim Bend As New PCFObject(PCFObjectTypeEnum.Bend)
                Bend.PCFOriginalType = "Bend"
                ' This centre point is temporary: because the bend is linked to its pipe, the
                ' final loop replaces it with the pipe's end point.
                Bend.PCFPoints.Add(New PCFPoint("CENTRE-POINT", ele.DeltaZ, ele.DeltaX, ele.DeltaY, ele.Diameter, ele.FromNode))
                Bend.PCFTypeIndex = ele.BendIndex
                If CNF.Bends.Count >= ele.BendIndex Then
                    Bend.PCFMisc = CNF.Bends(ele.BendIndex - 1).ToString
                    ' The component is tagged with the element's end node, which the final loop
                    ' uses to look up elevation; it stays unset when the index is missing.
                    Bend.PCFFromNode = ele.ToNode
                Else
                    Bend.PCFMisc = pipe.PCFMisc & "Index Object not found: BendIndex" & vbCrLf
                End If
                Bend.PCFObjectLink = pipe
                objs.Add(Bend)
            End If
            If ele.RigidIndex > 0 Then
                Dim Rigid As New PCFObject(PCFObjectTypeEnum.Valve)
                Rigid.PCFOriginalType = "Rigid"
                Rigid.PCFPoints.Add(New PCFPoint("CENTRE-POINT", ele.DeltaZ, ele.DeltaX, ele.DeltaY, ele.Diameter, ele.FromNode))
                Rigid.PCFTypeIndex = ele.RigidIndex
                If CNF.Rigids.Count >= ele.RigidIndex Then
                    Rigid.PCFMisc = CNF.Rigids(ele.RigidIndex - 1).ToString
                    Rigid.PCFFromNode = ele.ToNode
                Else
                    Rigid.PCFMisc = pipe.PCFMisc & "Index Object not found: RigidIndex" & vbCrLf
                End If
                Rigid.PCFObjectLink = pipe
                objs.Add(Rigid)
            End If
            If ele.ReducerIndex > 0 Then
                Dim Reducer As New PCFObject(PCFObjectTypeEnum.Reducer)
                Reducer.PCFOriginalType = "Reducer"
                Reducer.PCFPoints.Add(New PCFPoint("CENTRE-POINT", ele.DeltaZ, ele.DeltaX, ele.DeltaY, ele.Diameter, ele.FromNode))
                Reducer.PCFTypeIndex = ele.ReducerIndex
                If CNF.Reducers.Count >= ele.ReducerIndex Then
                    Reducer.PCFMisc = CNF.Reducers(ele.ReducerIndex - 1).ToString
                    Reducer.PCFFromNode = ele.ToNode
                Else
                    Reducer.PCFMisc = pipe.PCFMisc & "Index Object not found: ReducerIndex" & vbCrLf
                End If
                Reducer.PCFObjectLink = pipe
                objs.Add(Reducer)
            End If
            If ele.FlangeIndex > 0 Then
                Dim Flange As New PCFObject(PCFObjectTypeEnum.None)
                Flange.PCFOriginalType = "Flange"
                ' Flanges are not linked to the pipe, so their point stays the absolute position
                ' of the element's To node.
                Flange.PCFPoints.Add(New PCFPoint("CENTRE-POINT", NodePoints(ele.ToNode).X, NodePoints(ele.ToNode).Y, NodePoints(ele.ToNode).Z, ele.Diameter, ele.FromNode))
                Flange.PCFTypeIndex = ele.FlangeIndex
                If CNF.Flanges.Count >= ele.FlangeIndex Then
                    Flange.PCFMisc = CNF.Flanges(ele.FlangeIndex - 1).ToString
                    Flange.PCFFromNode = ele.ToNode
                Else
                    Flange.PCFMisc = pipe.PCFMisc & "Index Object not found: FlangeIndex" & vbCrLf
                End If
                objs.Add(Flange)
            End If
            ' Expansion joints and the load and property records below produce no separate object;
            ' their text is appended to the pipe's PCFMisc under a dashed heading.
            If ele.ExpansionJointIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Expansion Joint -----------------------------------------" & vbCrLf
                If CNF.ExpansionJoints.Count >= ele.ExpansionJointIndex Then
                    pipe.PCFMisc &= CNF.ExpansionJoints(ele.ExpansionJointIndex - 1).ToString & vbCrLf
                    ' This moves the pipe's PCFFromNode to its To node, which changes which pipe
                    ' the intersection search below matches on that node.
                    pipe.PCFFromNode = ele.ToNode
                Else
                    pipe.PCFMisc &= "Index Object not found: ExpansionJointIndex" & vbCrLf
                End If
            End If
            If ele.DisplacementIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Displacement -----------------------------------------" & vbCrLf
                If CNF.Displacements.Count >= ele.DisplacementIndex Then
                    pipe.PCFMisc &= CNF.Displacements(ele.DisplacementIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: DisplacementIndex" & vbCrLf
                End If
            End If
            If ele.ForceIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Force -----------------------------------------" & vbCrLf
                If CNF.ForceMoments.Count >= ele.ForceIndex Then
                    pipe.PCFMisc &= CNF.ForceMoments(ele.ForceIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: ForceIndex" & vbCrLf
                End If
            End If
            If ele.UniformLoadIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Uniform Load -----------------------------------------" & vbCrLf
                If CNF.UniformLoads.Count >= ele.UniformLoadIndex Then
                    pipe.PCFMisc &= CNF.UniformLoads(ele.UniformLoadIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: UniformLoadIndex" & vbCrLf
                End If
            End If
            If ele.WindLoadIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Wind Load -----------------------------------------" & vbCrLf
                If CNF.WindLoads.Count >= ele.WindLoadIndex Then
                    pipe.PCFMisc &= CNF.WindLoads(ele.WindLoadIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: WindLoadIndex" & vbCrLf
                End If
            End If
            If ele.ElementOffsetIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Element Offset -----------------------------------------" & vbCrLf
                If CNF.ElementOffsets.Count >= ele.ElementOffsetIndex Then
                    pipe.PCFMisc &= CNF.ElementOffsets(ele.ElementOffsetIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: ElementOffsetIndex" & vbCrLf
                End If
            End If
            If ele.AllowableStressIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Allowable Stress -----------------------------------------" & vbCrLf
                If CNF.AllowableStresses.Count >= ele.AllowableStressIndex Then
                    pipe.PCFMisc &= CNF.AllowableStresses(ele.AllowableStressIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: AllowableStressIndex" & vbCrLf
                End If
            End If
            If ele.NodeNameIndex > 0 Then
                pipe.PCFMisc &= vbCrLf
                pipe.PCFMisc &= "Node Name -----------------------------------------" & vbCrLf
                If CNF.NodeNames.Count >= ele.NodeNameIndex Then
                    pipe.PCFMisc &= CNF.NodeNames(ele.NodeNameIndex - 1).ToString & vbCrLf
                Else
                    pipe.PCFMisc &= "Index Object not found: NodeNameIndex" & vbCrLf
                End If
            End If

        Next

        ' Intersections are placed on a pipe that meets the node. At this point PCFObjs holds only
        ' pipes, because components are still waiting in objs.
        Dim inters As List(Of CaesarNeutralFile.CNFIntersection) = CNF.Intersections
        Dim iInter As Integer = 1
        For Each inter In inters
            Dim fromNode As Integer = 0
            ' Val reads the leading number of the node text, so non-numeric or zero node names are
            ' skipped entirely.
            If CInt(Val(inter.Node)) > 0 Then fromNode = Val(inter.Node)
            If fromNode > 0 Then
                'need to find the side of the pipe.  make this the from point
                Dim PipeObj As PCFObject = Nothing
                Dim returnIsh As New PCFObject(PCFObjectTypeEnum.Branch)
                returnIsh.PCFOriginalType = "Intersection"
                returnIsh.PCFTypeIndex = iInter
                ' A pipe starting at the node is preferred and its start point is used; otherwise
                ' the first pipe ending there supplies its end point. If neither exists, no object
                ' is added, but iInter still advances.
                For Each obj In PCFObjs
                    If obj.PCFFromNode = fromNode Then
                        PipeObj = obj
                        returnIsh.PCFPoints.Add(New PCFPoint("CENTRE-POINT", PipeObj.PCFPoints(0).X, PipeObj.PCFPoints(0).Y, PipeObj.PCFPoints(0).Z, 0, PipeObj.PCFFromNode))
                        returnIsh.PCFMisc = inter.ToString
                        returnIsh.PCFFromNode = PipeObj.PCFFromNode
                        objs.Add(returnIsh)
                        Exit For
                    End If
                Next
                If PipeObj Is Nothing Then
                    For Each obj In PCFObjs
                        If obj.PCFToNode = fromNode Then
                            PipeObj = obj
                            returnIsh.PCFPoints.Add(New PCFPoint("CENTRE-POINT", PipeObj.PCFPoints(1).X, PipeObj.PCFPoints(1).Y, PipeObj.PCFPoints(1).Z, 0, PipeObj.PCFFromNode))
                            returnIsh.PCFMisc = inter.ToString
                            returnIsh.PCFFromNode = PipeObj.PCFToNode
                            objs.Add(returnIsh)
                            Exit For
                        End If
                    Next
                End If
                iInter += 1
            End If
        Next
        ' Components are appended after every pipe, so PCFObjs lists all pipes first and then the
        ' components in element order, with intersections last.
        For Each obj In objs
            If obj.PCFObjectLink IsNot Nothing Then
                ' Linked components sit at their pipe's end point with the pipe's bore.
                obj.PCFPoints(0) = New PCFPoint("CENTRE-POINT", obj.PCFObjectLink.PCFPoints(1).X, obj.PCFObjectLink.PCFPoints(1).Y, obj.PCFObjectLink.PCFPoints(1).Z, obj.PCFObjectLink.PCFPoints(1).NominalDiameter, obj.PCFObjectLink.PCFPoints(1).DisplayInfo)
                Try
                    ' The elevation lookup fails when PCFFromNode was never set or names no known
                    ' node; the exception is swallowed and the elevation stays as built.
                    obj.PCFPoints(0).Elevation = NodePoints(obj.PCFFromNode).Elevation
                Catch ex As Exception

                End Try
            End If

            PCFObjs.Add(obj)
        Next

        ' Runs only after every pipe and component is in the collection.
        PCFObjs.FinalizePFCProperties()

    End Sub

    Enum EPA_UnitType
        Metric
        Imperial
        NotSpecified
    End Enum
    ''' <summary>
    ''' Five flow-unit codes count as Imperial; every other value, including an empty string, is
    ''' treated as Metric.
    ''' </summary>
    Function EPA_GetUnitType(units As String) As EPA_UnitType
        If (units = "CFS" Or units = "GPM" Or units = "MGD" Or units = "IMGD" Or units = "AFD") Then
            Return EPA_UnitType.Imperial
        Else
            Return EPA_UnitType.Metric
        End If
    End Function
    ''' <summary>
    ''' A node is a dead end when no pipe starts at it and exactly one pipe ends at it. The scan
    ''' returns False as soon as any pipe starts there, and two or more ending pipes also give
    ''' False. Index 0 of the pipe array is never read.
    ''' </summary>
    Friend Function EPA_IsDeadEnd(number As Integer, import As TransferEPA_Form.EPA_Info) As Boolean

        Dim i, n As Integer, pipe() As TransferEPA_Form.EPA_Pipe
        n = 0
        pipe = import.GetPipes
        For i = 1 To pipe.Length - 1
            If pipe(i).UpstreamNumber = number Then Return False
            If pipe(i).DownstreamNumber = number Then n = n + 1
        Next
        If n = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Mirror of EPA_IsDeadEnd: True only when no pipe ends at the node and exactly one pipe starts
    ''' there.
    ''' </summary>
    Friend Function EPA_IsAssignedFlow(number As Integer, import As TransferEPA_Form.EPA_Info)
        Dim i, n As Integer, pipe() As TransferEPA_Form.EPA_Pipe
        n = 0
        pipe = import.GetPipes
        For i = 1 To pipe.Length - 1
            If pipe(i).DownstreamNumber = number Then Return False
            If pipe(i).UpstreamNumber = number Then n = n + 1
        Next
        If n = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Finds the first pipe touching the node, noting whether the node is its upstream end. If that
    ''' end's junction has the wrong sign of BaseDemand, the pipe's ends are swapped, and the node's
    ''' junction is told whether a reversal happened.
    ''' </summary>
    Friend Sub EPA_CheckAssignedFlowPipeDirection(number As Integer, import As TransferEPA_Form.EPA_Info)
        Dim i, iPipe As Integer
        Dim Pipe() As TransferEPA_Form.EPA_Pipe
        Dim Jcts() As TransferEPA_Form.EPA_CommonJct, defined As Boolean
        Dim EPAupStreamJct, EPAdownStreamJct As TransferEPA_Form.EPA_CommonJct
        Dim directionReversed As Boolean = False

        Pipe = import.GetPipes
        ' Junctions come from the form-level EPA.EPAInfo rather than the import argument, so both
        ' must describe the same network.
        Jcts = EPA.EPAInfo.GetCommonJcts
        iPipe = -1
        ' defined is True when the node is the pipe's upstream end and False when it is the
        ' downstream end; iPipe stays -1 if no pipe touches it, and nothing is changed.
        For i = 1 To Pipe.Length - 1
            If Pipe(i).DownstreamNumber = number Then
                defined = False
                iPipe = i
                Exit For
            ElseIf Pipe(i).UpstreamNumber = number Then
                defined = True
                iPipe = i
                Exit For
            End If
        Next
        If iPipe > -1 Then
            For i = 1 To Jcts.Length - 1
                If Jcts(i).Number = Pipe(iPipe).UpstreamNumber Then EPAupStreamJct = Jcts(i)
                If Jcts(i).Number = Pipe(iPipe).DownstreamNumber Then EPAdownStreamJct = Jcts(i)
            Next
            If defined Then
                ' A positive demand at the upstream end counts as wrong for this node, so upstream
                ' and downstream numbers and names trade places.
                If EPAupStreamJct.jct.BaseDemand > 0 Then
                    'then this is the start of the pipe and assigned flow is wrong and the flow is reversed
                    Pipe(iPipe).UpstreamNumber = EPAdownStreamJct.Number
                    Pipe(iPipe).UpstreamName = EPAdownStreamJct.Name
                    Pipe(iPipe).DownstreamNumber = EPAupStreamJct.Number
                    Pipe(iPipe).DownstreamName = EPAupStreamJct.Name
                    directionReversed = True
                End If
            Else
                ' When the node is the downstream end, a negative demand there triggers the same
                ' swap.
                If EPAdownStreamJct.jct.BaseDemand < 0 Then
                    'then this is the end of the pipe and the assigned flow is wrong
                    Pipe(iPipe).UpstreamNumber = EPAdownStreamJct.Number
                    Pipe(iPipe).UpstreamName = EPAdownStreamJct.Name
                    Pipe(iPipe).DownstreamNumber = EPAupStreamJct.Number
                    Pipe(iPipe).DownstreamName = EPAupStreamJct.Name
                    directionReversed = True
                End If
            End If
            ' The flag goes to the junction on the node's side, which was located before any swap.
            If defined Then EPAupStreamJct.setDirectionReversed(directionReversed) Else EPAdownStreamJct.setDirectionReversed(directionReversed)
        End If

    End Sub
    ''' <summary>
    ''' Linear search from index 1 for the first curve whose ID matches exactly; returns Nothing
    ''' when none does.
    ''' </summary>
    Friend Function GetCurveFromNumber(CurveIDToFind As String, curves() As TransferEPA_Form.EPA_Curve) As TransferEPA_Form.EPA_Curve
        Dim i As Integer
        For i = 1 To curves.Length - 1
            If curves(i).CurveID = CurveIDToFind Then Return curves(i)
        Next
        Return Nothing
    End Function

#Region "EPANET values and text for Origianl Type"
    ''' <summary>
    ''' Maps a junction type to its display text; any type not listed falls back to "Junction".
    ''' </summary>
    Private Function GetEPANETOriginalTypeString(EPAJct As TransferEPA_Form.EPA_CommonJct) As String
        Select Case EPAJct.Type
            Case TransferEPA_Form.EPA_JunctionTypes.Jct
                Return "Junction"
            Case TransferEPA_Form.EPA_JunctionTypes.Tank
                Return "Tank"
            Case TransferEPA_Form.EPA_JunctionTypes.Reservoir
                Return "Reservoir"
            Case TransferEPA_Form.EPA_JunctionTypes.Emitter
                Return "Emitter"
            Case TransferEPA_Form.EPA_JunctionTypes.Valve
                Return "Valve"
            Case TransferEPA_Form.EPA_JunctionTypes.Pump
                Return "Pump"
            Case Else
                Return "Junction"
        End Select
    End Function

#End Region

End Class
