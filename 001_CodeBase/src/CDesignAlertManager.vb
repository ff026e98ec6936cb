Imports System.IO ' access to File objects
Imports Northwoods.Go



''' <summary>
''' Holds the model's design alert sets in a 1-based array. Slot 0 is never used, and slots 1 to
''' NumDesignAlertSets hold the live sets. A set has two handles. Its index is its position in the
''' array, and it shifts when sets are deleted or moved. Its DASetID is stable. Pipes, junctions,
''' checked lists and the calc output file all refer to sets by ID, so any code that keeps an index
''' must look it up again after a delete or move.
''' </summary>
Friend Class CDesignAlertManager
	''' <summary>
	''' Count of live sets and the upper bound of every loop over DesignAlertSet. ReDim to this
	''' value gives the array NumDesignAlertSets + 1 elements, because slot 0 is included.
	''' </summary>
	Public NumDesignAlertSets As Integer
	''' <summary>
	''' ID the next new set will receive. A value of 0 means it has not been worked out yet, and
	''' CreateNewDASet then derives it from the existing sets. It is written to and read from the
	''' model file, and CopyMeFrom copies it.
	''' </summary>
	Public NextDesignAlertID As Integer

    'internal object of design alert sets
    Public DesignAlertSet() As CDesignAlertSet

    'Image list indexes
    Private Enum daimagelistEnum
        ''' <summary>
        ''' Each value is the position of an image in the list built in FillDesignAlertTreeView. The
        ''' Images.Add calls there must stay in this same order, or nodes will show the wrong icons.
        ''' </summary>
        daimagelistBlackTirangle = 0
        daimagelistMultiRedTriangle = 1
        daimagelistRedTriangle = 2
        daimagelistGears = 3
        daimagelistMultiPipes = 4
        daimagelistPipe = 5
        daimagelistMultiJct = 6
        daimagelistJunction = 7
        daimagelistPump = 8
        daimagelistValve = 9
        daimagelistHeatExchanger = 10
        daimagelistTank = 11
        daimagelistForce = 12
    End Enum

    'output file record constants
    Public Const DAOutFileVersion As Integer = 1
    ''' <summary>
    ''' Written as the third header record in GetOutFileRecArray and read back as NumFileObjRecs in
    ''' SetOutFileRecArray. Both sides must agree on it for old output files to load.
    ''' </summary>
    Public Const NumOutFileRecsPerObj As Integer = 3

    '****************************************************************************
    'routine:       CreateNewDASet()
    '
    'description:   Creates a new design alert set
    '****************************************************************************
    Public Function CreateNewDASet(ByVal NewSetName As String, ByVal NewSetObjType As COMPDATA.objtypesEnum, ByVal NewSetAction As CDesignAlertSet.actiontypeEnum) As Integer
        ' Appends a new set at the end and returns its index. If any step throws, the exception is
        ' swallowed and the function returns 0, the same value the lookup functions use for "not
        ' found".
        Try
            ' The ID is derived only when the counter is still 0. Otherwise the stored counter is
            ' used as it stands, so IDs of deleted sets are not handed out again while the counter
            ' keeps moving forward.
            If NextDesignAlertID = 0 Then _
               GetNextDASetID()

            'Create the new set
            NumDesignAlertSets = NumDesignAlertSets + 1
            ' ReDim Preserve to the new count keeps sets 1..N-1 and opens slot N. For example,
            ' with 3 sets the array grows from indexes 0..3 to 0..4.
            ReDim Preserve DesignAlertSet(NumDesignAlertSets)
            DesignAlertSet(NumDesignAlertSets) = New CDesignAlertSet
            With DesignAlertSet(NumDesignAlertSets)
                ' The ID is assigned before the counter is advanced, so the new set gets the
                ' current value of NextDesignAlertID.
                .DASetID = NextDesignAlertID
                .DASetName = NewSetName
                .DASetObjType = NewSetObjType
                .ActionType = NewSetAction
            End With

            NextDesignAlertID = NextDesignAlertID + 1

            Return NumDesignAlertSets
        Catch excep As Exception
        End Try
    End Function


    '****************************************************************************
    'routine:       GetNextDASetID()
    '
    'description:   Gets the next unique design alert ID.
    '****************************************************************************
    Public Function GetNextDASetID() As Integer
        Dim DAIndex As Integer

        ' One past the highest existing ID. For example, sets with IDs 3, 7 and 5 give 8, and no
        ' sets at all give 1. Gaps left by deleted sets are not filled.
        NextDesignAlertID = 0
        For DAIndex = 1 To NumDesignAlertSets
            If DesignAlertSet(DAIndex).DASetID > NextDesignAlertID Then NextDesignAlertID = DesignAlertSet(DAIndex).DASetID
        Next DAIndex

        NextDesignAlertID = NextDesignAlertID + 1
        Return NextDesignAlertID
    End Function


    '****************************************************************************
    'routine:       GetDAIndexFromName()
    '
    'description:   Returns the design alert index with the given name
    '****************************************************************************
    Public Function GetDAIndexFromName(ByVal LocalDAName As String) As Integer
        Dim I As Integer
        Dim UpperDASetName As String

        ' The match ignores case through ToUpperAFT, and the first match in index order wins. If
        ' two sets share a name, the later one cannot be found by name.
        UpperDASetName = ToUpperAFT(LocalDAName)
        For I = 1 To NumDesignAlertSets
            If ToUpperAFT(DesignAlertSet(I).DASetName) = UpperDASetName Then Return I
        Next I

        ' 0 means not found. This is safe because valid indexes start at 1.
        Return 0
    End Function


    '****************************************************************************
    'routine:       GetDAIndexFromSetID()
    '
    'description:   Returns the design alert index with the given set ID
    '****************************************************************************
    Public Function GetDAIndexFromSetID(ByVal LocalDASetID As Integer) As Integer
        Dim I As Integer

        For I = 1 To NumDesignAlertSets
            If DesignAlertSet(I).DASetID = LocalDASetID Then Return I
        Next I

        ' 0 means no set has this ID, for example when the set was deleted after an object or
        ' output file recorded it.
        Return 0
    End Function


    '****************************************************************************
    'routine:       DeleteDesignAlert()
    '
    'description:   Removes the design alert set with the given index.
    '****************************************************************************
    Public Sub DeleteDesignAlert(ByVal DAIndex As Integer)
        Dim I As Integer

        'Look for set with matching index
        If DAIndex <= 0 Or DAIndex > NumDesignAlertSets Then Exit Sub
        ' Later sets each move down one slot to keep the array contiguous. For example, deleting
        ' index 2 of 4 moves set 3 to slot 2 and set 4 to slot 3. Their IDs do not change, but
        ' their indexes and any index-based tree keys now point at different sets.
        For I = DAIndex To NumDesignAlertSets - 1
            DesignAlertSet(I) = DesignAlertSet(I + 1)
        Next I
        NumDesignAlertSets = NumDesignAlertSets - 1
        ' Shrinking with Preserve drops the last slot. After the shift, that slot held a second
        ' reference to the set that moved down.
        ReDim Preserve DesignAlertSet(NumDesignAlertSets)

    End Sub


    '****************************************************************************
    'routine:       FillDesignAlertTreeView()
    '
    'description:   Fills or updates the given treeview with the current list of design
    '               alert sets.  If UpdateOnlySetIndex is set to a value < 0 (default)
    '               then the entire tree is cleared and updated.  Otherwise, only the node
    '               at UpdateOnlySetIndex is updated.
    '****************************************************************************
    Public Sub FillDesignAlertTreeView(ByRef LocalTreeView As TreeView, Optional ByVal UpdateOnlySetIndex As Integer = -1)
        ' Tree layout: level 1 is one node per set, keyed "da<index>". Level 2 holds the
        ' parameters and the objects the set applies to. When there is more than one parameter or
        ' object, a header node ("-phead" or "-ohead") is inserted and the items become level 3.
        ' Keys are built from the set index, not the ID, so after a delete or move the whole tree
        ' must be rebuilt before any single-set update.
        Dim DesignAlertSetNode As TreeNode
        Dim DANode As TreeNode
        Dim DAIndex As Integer
        Dim LastObj As Integer
        Dim NodeText As String
        Dim DANodeKey As String
        Dim ParameterNodeKey As String
        Dim ObjNodeKey As String
        Static DAImageList As New ImageList
        Dim ParameterIndex As Integer
        Dim FirstDAIndex As Integer
        Dim SetNodeObjType As Integer

        If DAImageList.Images.Count = 0 Then
            ' Images are added in daimagelistEnum order. The enum values are used as image indexes
            ' in the AddNodeToTreeView calls below.
            DAImageList.Images.Add(My.Resources.DesignAlertBlack)
            DAImageList.Images.Add(My.Resources.DesignAlertRedMulti)
            DAImageList.Images.Add(My.Resources.DesignAlertRed)
            DAImageList.Images.Add(My.Resources.Gears_Meshed_Gold)
            DAImageList.Images.Add(My.Resources.OptSumry_LinkedPipes)
            DAImageList.Images.Add(My.Resources.OptSumry_Pipe)
            DAImageList.Images.Add(My.Resources.COSTDB_JunctionType)
            DAImageList.Images.Add(My.Resources.OptSumry_Junction)
            DAImageList.Images.Add(My.Resources.ocPumps)
            DAImageList.Images.Add(My.Resources.ocValves)
            DAImageList.Images.Add(My.Resources.ocHEX)
            DAImageList.Images.Add(My.Resources.ocTankOutput)
            DAImageList.Images.Add(My.Resources.ocForces16)
        End If

        ' The tree is hidden while nodes are added and shown again at the end, so it is not
        ' repainted after every node.
        LocalTreeView.Visible = False

        If UpdateOnlySetIndex < 0 Then
            'We are updating the entire tree
            'Clear nodes 
            LocalTreeView.Nodes.Clear()
            ' The image list is only attached on a full rebuild. A single-set update relies on an
            ' earlier full rebuild having attached it.
            LocalTreeView.ImageList = DAImageList
            FirstDAIndex = 1
            LastObj = NumDesignAlertSets
        Else
            'We are updating only one node.
            FirstDAIndex = UpdateOnlySetIndex
            ' A single-set update requires UpdateOnlySetIndex in 1..NumDesignAlertSets and an
            ' existing "da<index>" node. If that node is not found, DesignAlertSetNode is Nothing
            ' and the Nodes.Clear call below fails.
            LastObj = UpdateOnlySetIndex
        End If

        For DAIndex = FirstDAIndex To LastObj
            DANodeKey = "da" + DAIndex.ToString

            'Top level (one node for each design alert set)
            If UpdateOnlySetIndex < 0 Then
                'We are updating the entire tree
                DesignAlertSetNode = AddNodeToTreeView(LocalTreeView, "", DANodeKey, DesignAlertSet(DAIndex).DASetName, 0)
            Else
                'We are updating only one node in the tree (remove children only)
                DesignAlertSetNode = FindTreeNodeByNameKey(LocalTreeView, DANodeKey)
                ' Only the children are rebuilt. The set node's own text is not touched, so a
                ' renamed set still shows its old name until the next full rebuild.
                DesignAlertSetNode.Nodes.Clear()
            End If

            'second level (parameters) - multiple parameters show as "parameters" second level with parameters as third level
            'if only one parameter then only show 2 levels deep  
            If DesignAlertSet(DAIndex).NumDesignAlertParams = 1 Then
                'Only one parameter?
                ParameterIndex = 1
                ' Exactly one parameter: it hangs directly under the set node, with no header. Any
                ' other count, including 0, takes the header branch below.
                ObjNodeKey = DANodeKey & "-p" & ParameterIndex.ToString
                NodeText = DesignAlertSet(DAIndex).DesignAlertParam(ParameterIndex).GetDisplayString
                AddNodeToTreeView(LocalTreeView, DANodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistRedTriangle, DesignAlertSetNode)
            Else
                'multiple parameters - add second level for "parameters"
                ParameterNodeKey = DANodeKey & "-phead"
                ' Builds header text such as "Parameters (3 pipe parameters)". The wording depends
                ' on the set's object type.
                NodeText = "Parameters (" & DesignAlertSet(DAIndex).NumDesignAlertParams.ToString
                Select Case DesignAlertSet(DAIndex).DASetObjType
                    Case COMPDATA.objtypesEnum.objtypePipe
                        NodeText = NodeText & " pipe parameters)"
                    Case COMPDATA.objtypesEnum.objtypeJct
                        NodeText = NodeText & " junction parameters)"
                    Case COMPDATA.objtypesEnum.objtypePumpSummary
                        NodeText = NodeText & " compressor/fan parameters)"
                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        NodeText = NodeText & " valve parameters)"
                    Case COMPDATA.objtypesEnum.objtypeHexSummary
                        NodeText = NodeText & " heat exchanger parameters)"
                    Case COMPDATA.objtypesEnum.objtypeTankSummary
                        NodeText = NodeText & " tank parameters)"
                    Case COMPDATA.objtypesEnum.objtypeForceSet
                        NodeText = NodeText & " force parameters)"
                End Select
                DANode = AddNodeToTreeView(LocalTreeView, DANodeKey, ParameterNodeKey, NodeText, daimagelistEnum.daimagelistMultiRedTriangle, DesignAlertSetNode)
                'add third level nodes containing the parameters
                For ParameterIndex = 1 To DesignAlertSet(DAIndex).NumDesignAlertParams
                    ObjNodeKey = DANodeKey & "-p" & ParameterIndex.ToString
                    NodeText = DesignAlertSet(DAIndex).DesignAlertParam(ParameterIndex).GetDisplayString
                    AddNodeToTreeView(LocalTreeView, ParameterNodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistRedTriangle, DANode)
                Next ParameterIndex
            End If


            'Second level 
            If DesignAlertSet(DAIndex).NumObjectsListed <> 0 Then
                'If only one object listed, then show second level 
                If DesignAlertSet(DAIndex).NumObjectsListed = 1 Then
                    ParameterIndex = 1
                    ObjNodeKey = DANodeKey & "-o" & ParameterIndex.ToString
                    ' SetNodeObjType holds the object index returned by GetObjectIndexInList,
                    ' which is used to index PipeObj or JctObj. The single-object branch skips
                    ' values of 0 or less.
                    SetNodeObjType = DesignAlertSet(DAIndex).GetObjectIndexInList(ParameterIndex)
                    If SetNodeObjType > 0 Then
                        Select Case DesignAlertSet(DAIndex).DASetObjType
                            Case COMPDATA.objtypesEnum.objtypePipe
                                With PipeObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, DANodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistPipe, DesignAlertSetNode)

                            Case COMPDATA.objtypesEnum.objtypeJct
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, DANodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistJunction, DesignAlertSetNode)
                            Case COMPDATA.objtypesEnum.objtypePumpSummary
                                ' Pump, valve, heat exchanger and tank sets all index JctObj,
                                ' because those components are junction objects.
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, DANodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistPump, DesignAlertSetNode)
                            Case COMPDATA.objtypesEnum.objtypeValveSummary
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, DANodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistValve, DesignAlertSetNode)
                            Case COMPDATA.objtypesEnum.objtypeHexSummary
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, DANodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistHeatExchanger, DesignAlertSetNode)
                            Case COMPDATA.objtypesEnum.objtypeTankSummary
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, DANodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistTank, DesignAlertSetNode)
                        End Select
                    End If
                Else
                    'If more than 1 object then add second level for "applied to"
                    ParameterNodeKey = DANodeKey & "-ohead"
                    ' Builds header text such as "Applied To (5 pipes)". Sets that list no objects
                    ' get no object nodes at all.
                    NodeText = "Applied To (" & DesignAlertSet(DAIndex).NumObjectsListed.ToString
                    Select Case DesignAlertSet(DAIndex).DASetObjType
                        Case COMPDATA.objtypesEnum.objtypePipe
                            NodeText = NodeText & " pipes)"
                            DANode = AddNodeToTreeView(LocalTreeView, DANodeKey, ParameterNodeKey, NodeText, daimagelistEnum.daimagelistMultiPipes, DesignAlertSetNode)
                        Case COMPDATA.objtypesEnum.objtypeJct
                            NodeText = NodeText & " junctions)"
                            DANode = AddNodeToTreeView(LocalTreeView, DANodeKey, ParameterNodeKey, NodeText, daimagelistEnum.daimagelistMultiJct, DesignAlertSetNode)
                        Case COMPDATA.objtypesEnum.objtypePumpSummary
                            NodeText = NodeText & " compressors/fans)"
                            DANode = AddNodeToTreeView(LocalTreeView, DANodeKey, ParameterNodeKey, NodeText, daimagelistEnum.daimagelistPump, DesignAlertSetNode)
                        Case COMPDATA.objtypesEnum.objtypeValveSummary
                            NodeText = NodeText & " valves)"
                            DANode = AddNodeToTreeView(LocalTreeView, DANodeKey, ParameterNodeKey, NodeText, daimagelistEnum.daimagelistValve, DesignAlertSetNode)
                        Case COMPDATA.objtypesEnum.objtypeHexSummary
                            NodeText = NodeText & " heat exchangers)"
                            DANode = AddNodeToTreeView(LocalTreeView, DANodeKey, ParameterNodeKey, NodeText, daimagelistEnum.daimagelistHeatExchanger, DesignAlertSetNode)
                        Case COMPDATA.objtypesEnum.objtypeTankSummary
                            NodeText = NodeText & " tanks)"
                            DANode = AddNodeToTreeView(LocalTreeView, DANodeKey, ParameterNodeKey, NodeText, daimagelistEnum.daimagelistTank, DesignAlertSetNode)
                        Case COMPDATA.objtypesEnum.objtypeForceSet
                            NodeText = NodeText & " force sets)"
                            DANode = AddNodeToTreeView(LocalTreeView, DANodeKey, ParameterNodeKey, NodeText, daimagelistEnum.daimagelistForce, DesignAlertSetNode)
                    End Select
                    'Add third level in node for each pipe
                    For ParameterIndex = 1 To DesignAlertSet(DAIndex).NumObjectsListed
                        ObjNodeKey = DANodeKey & "-o" & ParameterIndex.ToString
                        SetNodeObjType = DesignAlertSet(DAIndex).GetObjectIndexInList(ParameterIndex)
                        Select Case DesignAlertSet(DAIndex).DASetObjType
                            Case COMPDATA.objtypesEnum.objtypePipe
                                With PipeObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, ParameterNodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistPipe, DANode)
                            Case COMPDATA.objtypesEnum.objtypeJct
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, ParameterNodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistJunction, DANode)
                            Case COMPDATA.objtypesEnum.objtypePumpSummary
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, ParameterNodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistPump, DANode)
                            Case COMPDATA.objtypesEnum.objtypeValveSummary
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, ParameterNodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistValve, DANode)
                            Case COMPDATA.objtypesEnum.objtypeHexSummary
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, ParameterNodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistHeatExchanger, DANode)
                            Case COMPDATA.objtypesEnum.objtypeTankSummary
                                With JctObj(SetNodeObjType)
                                    NodeText = .NumberAndName(True, 1, True)
                                End With
                                AddNodeToTreeView(LocalTreeView, ParameterNodeKey, ObjNodeKey, NodeText, daimagelistEnum.daimagelistTank, DANode)
                        End Select
                    Next ParameterIndex
                End If
            End If
        Next DAIndex

        LocalTreeView.Visible = True

        ' After a full rebuild nothing is selected. After a single-set update, the selection
        ' returns to the set node, found by its key name.
        If UpdateOnlySetIndex < 0 Then
            'We were updating the entire tree in this case, so clear selected node
            LocalTreeView.SelectedNode = Nothing
        Else
            'We were updating only one node in this case, so put selection back on it
            HighlightCurrentNode(LocalTreeView, DesignAlertSetNode.Name)
        End If
    End Sub


    '****************************************************************************
    'routine:       FillDesignAlertMDList()
    '
    'description:   Fills or updates the given multi-colum multi-detail list
    '               with the current list of design alert sets.  If UpdateOnlySetIndex
    '               is set to a value < 0 (default)
    '               then the entire list is cleared and updated.  Otherwise, only the item
    '               at UpdateOnlySetIndex is updated.
    '****************************************************************************
    Public Sub FillDesignAlertMDList(ByRef LocalList As ListBox, ByVal ShowObjType As COMPDATA.objtypesEnum, Optional ByVal UpdateOnlySetIndex As Integer = -1, Optional ByVal ClearList As Boolean = True)
        ' Draws the same three-level layout as the tree view in a plain ListBox, using the indent
        ' prefixes level1Spaces and level2Spaces. Only sets whose DASetObjType equals ShowObjType
        ' are listed. With ClearList False the items are appended to whatever the list already
        ' holds. With UpdateOnlySetIndex of 0 or more, nothing is removed, and the set's lines are
        ' added at the end of the list.
        Dim DesignAlertSetNode As TreeNode
        Dim DANode As TreeNode
        Dim DAIndex As Integer
        Dim LastObj As Integer
        Dim NodeText1 As String
        Dim NodeText2 As String
        Dim ParameterIndex As Integer
        Dim FirstDAIndex As Integer
        Dim SetNodeObjType As Integer

        Dim level1Spaces As String
        Dim level2Spaces As String
        ' Indent prefixes that stand in for tree levels. For example, a set with two parameters
        ' produces "Name", then " |---- Parameters (2 ...)", then two lines starting "
        ' |---- ".
        level1Spaces = " |---- "
        level2Spaces = "        |---- "

        LocalList.Visible = False

        If UpdateOnlySetIndex < 0 Then
            'We are updating the entire list

            'Clear list
            If ClearList = True Then LocalList.Items.Clear()

            FirstDAIndex = 1
            LastObj = NumDesignAlertSets
        Else
            'We are updating only one node.
            FirstDAIndex = UpdateOnlySetIndex
            LastObj = UpdateOnlySetIndex
        End If

        For DAIndex = FirstDAIndex To LastObj

            'Is this parameter the correct type?
            If DesignAlertSet(DAIndex).DASetObjType = ShowObjType Then

                'top level (one item for each design alert set)
                LocalList.Items.Add(DesignAlertSet(DAIndex).DASetName)

                'second level (parameters) - multiple parameters show a "parameters (nn)" on second level with each parameter indented on the third level
                'if only one parameter then only show 2 levels deep  
                If DesignAlertSet(DAIndex).NumDesignAlertParams = 1 Then
                    'if only one parameter then only show 2 levels deep  
                    ParameterIndex = 1
                    NodeText2 = DesignAlertSet(DAIndex).DesignAlertParam(ParameterIndex).GetDisplayString
                    LocalList.Items.Add(level1Spaces & NodeText2)
                Else
                    'multiple parameters - add second level for "parameters"
                    NodeText2 = "Parameters (" & DesignAlertSet(DAIndex).NumDesignAlertParams.ToString
                    Select Case DesignAlertSet(DAIndex).DASetObjType
                        Case COMPDATA.objtypesEnum.objtypePipe
                            NodeText2 = NodeText2 & " pipe parameters)"
                        Case COMPDATA.objtypesEnum.objtypeJct
                            NodeText2 = NodeText2 & " junction parameters)"
                        Case COMPDATA.objtypesEnum.objtypePumpSummary
                            NodeText2 = NodeText2 & " compressor/fan parameters)"
                        Case COMPDATA.objtypesEnum.objtypeValveSummary
                            NodeText2 = NodeText2 & " valve parameters)"
                        Case COMPDATA.objtypesEnum.objtypeHexSummary
                            NodeText2 = NodeText2 & " heat exchanger parameters)"
                        Case COMPDATA.objtypesEnum.objtypeTankSummary
                            NodeText2 = NodeText2 & " tank parameters)"
                        Case COMPDATA.objtypesEnum.objtypeForceSet
                            NodeText2 = NodeText2 & " force parameters)"
                    End Select
                    LocalList.Items.Add(level1Spaces & NodeText2)

                    'add second level nodes containing the parameters
                    For ParameterIndex = 1 To DesignAlertSet(DAIndex).NumDesignAlertParams
                        NodeText2 = DesignAlertSet(DAIndex).DesignAlertParam(ParameterIndex).GetDisplayString
                        LocalList.Items.Add(level2Spaces & NodeText2)
                    Next ParameterIndex
                End If

                'Second level 
                If DesignAlertSet(DAIndex).NumObjectsListed <> 0 Then

                    'If only one object listed, then show second level 
                    If (DesignAlertSet(DAIndex).NumObjectsListed = 1) And False Then
                        ParameterIndex = 1
                        SetNodeObjType = DesignAlertSet(DAIndex).GetObjectIndexInList(ParameterIndex)

                        If SetNodeObjType > 0 Then
                            Select Case DesignAlertSet(DAIndex).DASetObjType
                                Case COMPDATA.objtypesEnum.objtypePipe
                                    With PipeObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypeJct
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypePumpSummary
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypeValveSummary
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypeHexSummary
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypeTankSummary
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                            End Select

                            LocalList.Items.Add(level1Spaces & NodeText2)
                        End If
                    Else
                        'If more than 1 object then add second level for "applied to"
                        NodeText2 = "Applied To (" & DesignAlertSet(DAIndex).NumObjectsListed.ToString
                        Select Case DesignAlertSet(DAIndex).DASetObjType
                            Case COMPDATA.objtypesEnum.objtypePipe
                                NodeText2 = NodeText2 & " pipes)"
                            Case COMPDATA.objtypesEnum.objtypeJct
                                NodeText2 = NodeText2 & " junctions)"
                            Case COMPDATA.objtypesEnum.objtypePumpSummary
                                NodeText2 = NodeText2 & " compressors/fans)"
                            Case COMPDATA.objtypesEnum.objtypeValveSummary
                                NodeText2 = NodeText2 & " valves)"
                            Case COMPDATA.objtypesEnum.objtypeHexSummary
                                NodeText2 = NodeText2 & " heat exchangers)"
                            Case COMPDATA.objtypesEnum.objtypeTankSummary
                                NodeText2 = NodeText2 & " tanks)"
                            Case COMPDATA.objtypesEnum.objtypeForceSet
                                NodeText2 = NodeText2 & " force sets)"
                        End Select
                        LocalList.Items.Add(level1Spaces & NodeText2)

                        'Add third level in node for each pipe
                        For ParameterIndex = 1 To DesignAlertSet(DAIndex).NumObjectsListed
                            SetNodeObjType = DesignAlertSet(DAIndex).GetObjectIndexInList(ParameterIndex)

                            Select Case DesignAlertSet(DAIndex).DASetObjType
                                Case COMPDATA.objtypesEnum.objtypePipe
                                    With PipeObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypeJct
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypePumpSummary
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypeValveSummary
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypeHexSummary
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                                Case COMPDATA.objtypesEnum.objtypeTankSummary
                                    With JctObj(SetNodeObjType)
                                        NodeText2 = .NumberAndName(True, 1, True)
                                    End With
                            End Select

                            LocalList.Items.Add(level2Spaces & NodeText2)
                        Next ParameterIndex

                    End If
                End If
            End If
        Next DAIndex

        LocalList.Visible = True

    End Sub


    '****************************************************************************
    'routine    SaveAllDesignAlerts
    '
    '   Writes all design alerts to the given file
    '****************************************************************************
    Public Sub SaveAllDesignAlerts(ByRef FileNum As Integer)
        ' Writes the [DESIGN ALERTS] section of the model file. When there are no sets nothing is
        ' written, not even the header, and ReadAllDesignAlerts then finds none of its keys.
        Dim DAIndex As Integer
        Dim OutRecord As String
        ' Errors are trapped and reported only when EXE_Mode is set. Otherwise they propagate to
        ' the caller.
        If EXE_Mode Then On Error GoTo ErrHandler

        If NumDesignAlertSets = 0 Then Exit Sub

        'Write Header
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[DESIGN ALERTS]")
        ' These key texts are what ReadAllDesignAlerts searches for, up to the "=". Changing the
        ' wording here or there, including the "Densign Alert Set" spelling, stops existing model
        ' files from loading their sets.
        PrintLine(FileNum, "NextDesignAlertID =" & ToSTR(NextDesignAlertID))
        PrintLine(FileNum, "NumberOfDesignAlerts =" & ToSTR(NumDesignAlertSets))

        For DAIndex = 1 To NumDesignAlertSets
            ' One line per set, keyed by its current index. The text after "=" comes from
            ' BuildData and is read back with ParseData, so the two must stay in step.
            OutRecord = "Densign Alert Set " & ToSTR(DAIndex) & " =" & DesignAlertSet(DAIndex).BuildData
            PrintLine(FileNum, OutRecord)
        Next DAIndex

        Exit Sub

ErrHandler:
        ExceptionReporting.PublishExceptions("CDesignAlertManager.SaveAllDesignAlerts" & ToSTR(DAIndex))
    End Sub


    '****************************************************************************
    'routine:       ReadAllDesignAlerts()
    '
    'description:   Parses design alert records from the stream.
    '****************************************************************************
    Public Sub ReadAllDesignAlerts(ByRef FileNum As Integer, ByRef ErrLocation As String)
        Dim ParseSuccessful As Integer
        Dim SearchString As String

        Dim ReadError As Integer = 0
        Dim Result As String
        Dim DAIndex As Integer
        Dim NumDesignAlertSetsInFile As Integer = 0

        If EXE_Mode Then On Error GoTo ErrHandler

        ' Reads the section written by SaveAllDesignAlerts. Any sets already held are dropped
        ' first.
        ErrLocation = ""

        'Init design alert set array/manager
        ClearAllDesignAlertSets()

        'Get next unique ID
        SearchString = "NextDesignAlertID"
        ' ReadError greater than 0 is treated here as "key found". The result is used only in that
        ' case.
        GetInputLine(SearchString, ReadError, Result, ErrLocation)
        ' If the key is missing, NextDesignAlertID keeps its earlier value, because
        ' ClearAllDesignAlertSets does not reset it.
        If ReadError > 0 Then NextDesignAlertID = CInteger(Result, False)

        'Get number of design alerts
        SearchString = "NumberOfDesignAlerts"
        GetInputLine(SearchString, ReadError, Result, ErrLocation)
        If ReadError > 0 Then
            NumDesignAlertSetsInFile = CInteger(Result, False)
            ' ReDim without Preserve sizes the array to the count in the file and drops the old
            ' contents. If the count key is missing, the array is left as it was and no set lines
            ' are read.
            ReDim DesignAlertSet(NumDesignAlertSetsInFile)
        End If

        'Parse design alerts
        For DAIndex = 1 To NumDesignAlertSetsInFile
            ' Sets are looked up by their saved index 1..N, so they load in the order they were
            ' saved.
            SearchString = "Densign Alert Set " & ToSTR(DAIndex)

            GetInputLine(SearchString, ReadError, Result, ErrLocation)
            If ReadError > 0 Then
                'Create new design alert object
                DesignAlertSet(NumDesignAlertSets + 1) = New CDesignAlertSet
                ' ParseData returning 0 means success. Only successful parses raise
                ' NumDesignAlertSets. Each record is parsed into the slot after the last good
                ' set, so a failed record is overwritten by the next one.
                ParseSuccessful = DesignAlertSet(NumDesignAlertSets + 1).ParseData(Result)

                'If successful then increment design alert array
                If ParseSuccessful = 0 Then NumDesignAlertSets = NumDesignAlertSets + 1
            End If
        Next DAIndex

        Exit Sub

ErrHandler:
        ExceptionReporting.PublishExceptions("CDesignAlertManager.ReadAllDesignAlerts(" & ToSTR(DAIndex) & ")")
    End Sub


    '****************************************************************************
    'routine:       ClearAllDesignAlertSets()
    '
    'description:   Clears module level design alert set array
    '****************************************************************************
    Private Sub ClearAllDesignAlertSets()
        ' Drops the references to all live sets and sets the count to 0. The array length and
        ' NextDesignAlertID are left unchanged.
        Dim DesignAlertIndex As Integer

        For DesignAlertIndex = NumDesignAlertSets To 1 Step -1
            DesignAlertSet(DesignAlertIndex) = Nothing
        Next DesignAlertIndex

        NumDesignAlertSets = 0
    End Sub


    '****************************************************************************
    'routine:       FillDesignAlertCheckedList()
    '
    'description:   Updates the given checked list with 
    '****************************************************************************
    Public Sub FillDesignAlertCheckedList(ByRef LocalCheckedList As AFTCheckedListBox, ByRef ObjType As Integer, Optional ByVal ShowCommonJctItemsAlso As Boolean = False)
        ' Lists sets as checkable items. ObjType -2 shows every set. Otherwise only sets of that
        ' object type are shown, plus plain junction sets when ShowCommonJctItemsAlso is True; for
        ' example, a pump list can also offer general junction sets.
        Dim NewItem As AFTListItem
        Dim DANum As Integer
        Dim NodeName As String

        ' Items are added between BindStart and BindEnd, so the list is rebound once after all
        ' additions.
        LocalCheckedList.BindStart()

        For DANum = 1 To NumDesignAlertSets
            If (ObjType = -2) Or _
               (ObjType = DesignAlertSet(DANum).DASetObjType) Or _
               (ShowCommonJctItemsAlso And (DesignAlertSet(DANum).DASetObjType = COMPDATA.objtypesEnum.objtypeJct)) Then
                NewItem = New AFTListItem

                NodeName = DesignAlertSet(DANum).DASetName
                If DesignAlertSet(DANum).NumDesignAlertParams = 1 Then
                    NodeName = NodeName & " (" & DesignAlertSet(DANum).DesignAlertParam(1).GetDisplayString() & ")"
                Else
                    ' For example, "High flow (3 parameters)". A set with 0 parameters also takes
                    ' this form, as "(0 parameters)".
                    NodeName = NodeName & " (" & DesignAlertSet(DANum).NumDesignAlertParams & " parameters)"
                End If
                NewItem.Name = NodeName
                ' The item value is the set ID, not the index, so a checked item still points at
                ' the same set after sets are moved or deleted.
                NewItem.Value = DesignAlertSet(DANum).DASetID
                LocalCheckedList.AFTList.Add(NewItem)
            End If
        Next DANum

        LocalCheckedList.BindEnd()

    End Sub


    '****************************************************************************
    'routine:       ConvertAndAddOldDA()
    '
    'description:   Convert the given old design alert's data (parameter, max/min, value and units)
    '               into equivalent new style design alert format.
    '               Adds the new alerts to the manager (adds a new set for the new design alert)
    '               OldParam = old parameter # (from COMPDATA.PipeOutputParams
    '               OldMaxMin = 1 if max, otherwise min
    '               OldValue = value
    '               OldUnits = X if using default units.
    '               Returns The new DA set index
    '****************************************************************************
    Public Function ConvertAndAddOldDA(ByVal OldParam As Integer, ByVal OldMaxMin As Integer, ByVal OldVlaue As Single, ByVal OldUnits As String) As Integer
        ' Acts on COMPDATA.DesignAlertMgr rather than on this instance. The generated name is the
        ' key that stops duplicates: old alerts with the same parameter, max/min, value and units
        ' share one set.
        Dim DANum As Integer
        Dim NewDAName As String
        Dim MaxMinString As String

        If OldMaxMin = 1 Then MaxMinString = "Max " Else MaxMinString = "Min "

        ' 0 and above index the pipe output table. A negative OldParam indexes the slurry output
        ' table by its absolute value; for example, -5 uses SlurryOutputParams(5).
        If OldParam >= 0 Then
            MaxMinString = MaxMinString & StripAvgMaxMinWords(COMPDATA.PipeOutputParams(OldParam).OutputCtrlName)
        Else
            MaxMinString = MaxMinString & StripAvgMaxMinWords(COMPDATA.SlurryOutputParams(Math.Abs(OldParam)).OutputCtrlName)
        End If

        If UnitsExist(OldUnits) Then
            ' For example, OldMaxMin 1, a value of 10 and units "ft/sec" give "Max " plus the
            ' stripped parameter name plus " 10 ft/sec".
            MaxMinString = MaxMinString & " " & OldVlaue.ToString & " " & OldUnits
        Else
            MaxMinString = MaxMinString & " " & OldVlaue.ToString
            ' When the units are not recognized, they are left out of the name, and "None" is what
            ' the new parameter stores.
            OldUnits = "None"
        End If

        NewDAName = MaxMinString

        'Look for existing design alert with this name
        DANum = COMPDATA.DesignAlertMgr.GetDAIndexFromName(NewDAName)

        If DANum = 0 Then
            'If not existing then add alert to manager.
            '  (If existing then do not need to add another)
            DANum = COMPDATA.DesignAlertMgr.CreateNewDASet(NewDAName, COMPDATA.objtypesEnum.objtypePipe, CDesignAlertSet.actiontypeEnum.actiontypeAll_AND)
            With COMPDATA.DesignAlertMgr.DesignAlertSet(DANum)
                Call .AddDAParameter(OldParam, OldMaxMin, OldVlaue, OldUnits)
            End With

        End If

        Return DANum

    End Function


    '****************************************************************************
    'routine:       ClearObjTagFromAllSets()
    '
    'description:   Removes given object from all design alert sets.  Called when
    '               pipe or junction is deleted or added.
    '****************************************************************************
    Public Sub ClearObjTagFromAllSets(ByVal ObjectTag As Integer)
        ' Each set is asked to drop this object tag. Sets that do not list it are expected to be
        ' left as they are.
        Dim DesignAlertIndex As Integer

        For DesignAlertIndex = 1 To NumDesignAlertSets
            DesignAlertSet(DesignAlertIndex).RemoveObjectTag(ObjectTag)
        Next DesignAlertIndex

    End Sub


    '****************************************************************************
    'routine:       AddObjectTagToDASet()
    '
    'description:   Adds the given object index to the given design alert set.  
    '               Called when information regarding designer alerts is gathered.
    '****************************************************************************
    Public Function AddObjectTagToDASet(ByVal ObjectTag As Integer, ByVal DASetIndex As Integer)
        ' An index outside 1..NumDesignAlertSets is ignored without notice, and any exception from
        ' AddObjectTag is swallowed.
        Try
            If DASetIndex > 0 And DASetIndex <= NumDesignAlertSets Then
                DesignAlertSet(DASetIndex).AddObjectTag(ObjectTag)
            End If
        Catch excep As Exception
        End Try
    End Function


    '****************************************************************************
    'routine:       AddObjectIndexToDASet()
    '
    'description:   Adds the given object index to the given design alert set.  
    '               Called when information regarding designer alerts is gathered
    '               and when the manager is copied.
    '****************************************************************************
    Public Function AddObjectIndexToDASet(ByVal ObjectIndex As Integer, ByVal DASetIndex As Integer)
        Try
            ' Same range rule as AddObjectTagToDASet: indexes outside 1..NumDesignAlertSets are
            ' ignored without notice.
            If DASetIndex > 0 And DASetIndex <= NumDesignAlertSets Then
                DesignAlertSet(DASetIndex).AddObjectIndex(ObjectIndex)
            End If
        Catch excep As Exception
        End Try
    End Function


    '****************************************************************************
    'routine:       ClearAllObjectsFromAllASets()
    '
    'description:   Clears all objects from all design alert sets.
    '****************************************************************************
    Public Sub ClearAllObjectsFromAllASets()
        Dim DesignAlertIndex As Integer

        For DesignAlertIndex = 1 To NumDesignAlertSets
            DesignAlertSet(DesignAlertIndex).ClearAllObjects()
        Next DesignAlertIndex

    End Sub


    '****************************************************************************
    'routine:       ReMapAllObjectsAndSets()
    '
    'description:   Called after a new BASIS file is loaded.  This routine uses the name
    '               of each set and object to remap the object tag to its proper object index.
    '               First all names are cleared from all pipe and junction objects and from
    '               the design alert manager.
    '               Then each object is visited and the pipe and junction design alert manager
    '               counterpart in the manager.  Objects whose design alert set cannot be
    '               found in the manager are removed from the object.
    '****************************************************************************
    Public Sub ReMapAllObjectsAndSets()
        ' Rebuilds every set's object list from the set IDs stored on pipes and junctions, which
        ' are treated as the source of truth here. Stored IDs that match no set are removed from
        ' the object. The lookups go through COMPDATA.DesignAlertMgr rather than Me.
        Dim DesignAlertIndex As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim ParameterIndex As Integer
        Dim MaxIndex As Integer
        Dim DeletedSets() As Long
        Dim DeletedSetCount As Integer
        Dim OldDesignAlertSetID As Long
        Dim LastObj As Integer
        Dim ObjectCount As Integer

        ' The object lists are emptied first, so the passes below do not add an object to the same
        ' set twice.
        ClearAllObjectsFromAllASets()

        'Pipes
        For PipeIndex = 1 To MaxPipeIndex
            DeletedSetCount = 0
            For ObjectCount = 1 To PipeObj(PipeIndex).NumDesignAlerts
                ' ParameterIndex holds the set index found for this stored ID.
                ParameterIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(PipeObj(PipeIndex).DesignAlertSetID(ObjectCount))
                If ParameterIndex > 0 Then   'If set found then add object index, else save to remove later
                    ' A set that exists but is of another object type is neither added to nor
                    ' removed from the pipe.
                    If COMPDATA.DesignAlertMgr.DesignAlertSet(ParameterIndex).DASetObjType = COMPDATA.objtypesEnum.objtypePipe Then COMPDATA.DesignAlertMgr.AddObjectIndexToDASet(PipeIndex, ParameterIndex)
                Else
                    DeletedSetCount = DeletedSetCount + 1
                    ' Missing IDs are collected here and removed only after the loop. Removing
                    ' them inside the loop would shift the list that NumDesignAlerts and
                    ' DesignAlertSetID are being read from.
                    ReDim Preserve DeletedSets(DeletedSetCount)
                    DeletedSets(DeletedSetCount) = PipeObj(PipeIndex).DesignAlertSetID(ObjectCount)
                End If
            Next ObjectCount
            'Remove any sets not found
            For ObjectCount = 1 To DeletedSetCount
                PipeObj(PipeIndex).RemoveDesignAlert((DeletedSets(ObjectCount)))
            Next ObjectCount
        Next PipeIndex

        'Junctions
        For JctIndex = 1 To MaxJctIndex
            DeletedSetCount = 0
            For ObjectCount = 1 To JctObj(JctIndex).NumDesignAlerts
                ' The stored set ID is read through JctObj's default indexer, the junction
                ' counterpart of DesignAlertSetID on pipes.
                ParameterIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(JctObj(JctIndex)(ObjectCount))
                If ParameterIndex > 0 Then   'If set found then add object index, else save to remove later
                    If COMPDATA.DesignAlertMgr.DesignAlertSet(ParameterIndex).DASetObjType = COMPDATA.objtypesEnum.objtypeJct Then COMPDATA.DesignAlertMgr.AddObjectIndexToDASet(JctIndex, ParameterIndex)
                Else
                    DeletedSetCount = DeletedSetCount + 1
                    ReDim Preserve DeletedSets(DeletedSetCount)
                    DeletedSets(DeletedSetCount) = JctObj(JctIndex)(ObjectCount)
                End If
            Next ObjectCount
            'Remove any sets not found
            For ObjectCount = 1 To DeletedSetCount
                JctObj(JctIndex).RemoveDesignAlert((DeletedSets(ObjectCount)))
            Next ObjectCount
        Next JctIndex

        'Pumps
        For JctIndex = 1 To MaxJctIndex
            DeletedSetCount = 0
            For ObjectCount = 1 To JctObj(JctIndex).NumDesignAlerts
                ParameterIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(JctObj(JctIndex)(ObjectCount))
                If ParameterIndex > 0 Then   'If set found then add object index, else save to remove later
                    If COMPDATA.DesignAlertMgr.DesignAlertSet(ParameterIndex).DASetObjType = COMPDATA.objtypesEnum.objtypePumpSummary And (JctObj(JctIndex).JctType = ojPC) Then COMPDATA.DesignAlertMgr.AddObjectIndexToDASet(JctIndex, ParameterIndex)
                Else
                    DeletedSetCount = DeletedSetCount + 1
                    ReDim Preserve DeletedSets(DeletedSetCount)
                    DeletedSets(DeletedSetCount) = JctObj(JctIndex)(ObjectCount)
                End If
            Next ObjectCount
            'Remove any sets not found
            For ObjectCount = 1 To DeletedSetCount
                JctObj(JctIndex).RemoveDesignAlert((DeletedSets(ObjectCount)))
            Next ObjectCount
        Next JctIndex

        'Valves
        For JctIndex = 1 To MaxJctIndex
            DeletedSetCount = 0
            For ObjectCount = 1 To JctObj(JctIndex).NumDesignAlerts
                ParameterIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(JctObj(JctIndex)(ObjectCount))
                If ParameterIndex > 0 Then   'If set found then add object index, else save to remove later
                    ' Valve summary sets accept several junction types, not just one.
                    If COMPDATA.DesignAlertMgr.DesignAlertSet(ParameterIndex).DASetObjType = COMPDATA.objtypesEnum.objtypeValveSummary And (JctObj(JctIndex).JctType = ojBypass Or JctObj(JctIndex).JctType = ojCV Or JctObj(JctIndex).JctType = ojEnergy Or JctObj(JctIndex).JctType = ojPUMPCURVE Or JctObj(JctIndex).JctType = ojSolidsPump) Then COMPDATA.DesignAlertMgr.AddObjectIndexToDASet(JctIndex, ParameterIndex)
                Else
                    DeletedSetCount = DeletedSetCount + 1
                    ReDim Preserve DeletedSets(DeletedSetCount)
                    DeletedSets(DeletedSetCount) = JctObj(JctIndex)(ObjectCount)
                End If
            Next ObjectCount
            'Remove any sets not found
            For ObjectCount = 1 To DeletedSetCount
                JctObj(JctIndex).RemoveDesignAlert((DeletedSets(ObjectCount)))
            Next ObjectCount
        Next JctIndex

        'HEX
        For JctIndex = 1 To MaxJctIndex
            DeletedSetCount = 0
            For ObjectCount = 1 To JctObj(JctIndex).NumDesignAlerts
                ParameterIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(JctObj(JctIndex)(ObjectCount))
                If ParameterIndex > 0 Then   'If set found then add object index, else save to remove later
                    If COMPDATA.DesignAlertMgr.DesignAlertSet(ParameterIndex).DASetObjType = COMPDATA.objtypesEnum.objtypeHexSummary And (JctObj(JctIndex).JctType = ojHPXN) Then COMPDATA.DesignAlertMgr.AddObjectIndexToDASet(JctIndex, ParameterIndex)
                Else
                    DeletedSetCount = DeletedSetCount + 1
                    ReDim Preserve DeletedSets(DeletedSetCount)
                    DeletedSets(DeletedSetCount) = JctObj(JctIndex)(ObjectCount)
                End If
            Next ObjectCount
            'Remove any sets not found
            For ObjectCount = 1 To DeletedSetCount
                JctObj(JctIndex).RemoveDesignAlert((DeletedSets(ObjectCount)))
            Next ObjectCount
        Next JctIndex

        'Tanks
        For JctIndex = 1 To MaxJctIndex
            DeletedSetCount = 0
            For ObjectCount = 1 To JctObj(JctIndex).NumDesignAlerts
                ParameterIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(JctObj(JctIndex)(ObjectCount))
                If ParameterIndex > 0 Then   'If set found then add object index, else save to remove later
                    If COMPDATA.DesignAlertMgr.DesignAlertSet(ParameterIndex).DASetObjType = COMPDATA.objtypesEnum.objtypeTankSummary And (JctObj(JctIndex).JctType = jttank) Then COMPDATA.DesignAlertMgr.AddObjectIndexToDASet(JctIndex, ParameterIndex)
                Else
                    DeletedSetCount = DeletedSetCount + 1
                    ReDim Preserve DeletedSets(DeletedSetCount)
                    DeletedSets(DeletedSetCount) = JctObj(JctIndex)(ObjectCount)
                End If
            Next ObjectCount
            'Remove any sets not found
            For ObjectCount = 1 To DeletedSetCount
                JctObj(JctIndex).RemoveDesignAlert((DeletedSets(ObjectCount)))
            Next ObjectCount
        Next JctIndex

    End Sub


    '****************************************************************************
    'routine:       RestoreObjectsToWhatIsInManager()
    '
    'description:   This routine is called after SynPipe3 completes so there are
    '               no longer any blocked designer alerts in the object list.
    '               This routine just clears the design alert lists of pipes and
    '               junctions and rebuilds them from what is actually in the design
    '               alert manager.
    '****************************************************************************
    Public Sub RestoreObjectsToWhatIsInManager()
        ' The reverse of ReMapAllObjectsAndSets. Here the manager is the source of truth: every
        ' pipe and junction list is emptied and refilled from each set's object list. Force sets
        ' are not pushed to any object.
        Dim DesignAlertIndex As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim ParameterIndex As Integer
        Dim MaxIndex As Integer
        Dim LastObj As Integer
        Dim ObjectCount As Integer

        'Clear all
        For PipeIndex = 1 To MaxPipeIndex
            PipeObj(PipeIndex).ClearAllDesignAlerts()
        Next PipeIndex
        For JctIndex = 1 To MaxJctIndex
            JctObj(JctIndex).ClearAllDesignAlerts()
        Next JctIndex

        'Now go through set list and build from scratch
        For DesignAlertIndex = 1 To NumDesignAlertSets
            For ObjectCount = 1 To DesignAlertSet(DesignAlertIndex).NumObjectsListed
                Select Case DesignAlertSet(DesignAlertIndex).DASetObjType
                    Case COMPDATA.objtypesEnum.objtypePipe
                        ParameterIndex = DesignAlertSet(DesignAlertIndex).GetObjectIndexInList(ObjectCount)
                        ' The set ID, not the index, is stored on the object, so the link survives
                        ' later reordering of sets.
                        PipeObj(ParameterIndex).AddDesignAlert(DesignAlertSet(DesignAlertIndex).DASetID, 2)
                    Case COMPDATA.objtypesEnum.objtypeJct
                        ParameterIndex = DesignAlertSet(DesignAlertIndex).GetObjectIndexInList(ObjectCount)
                        JctObj(ParameterIndex).AddDesignAlert(DesignAlertSet(DesignAlertIndex).DASetID, 2, COMPDATA.objtypesEnum.objtypeJct)
                    Case COMPDATA.objtypesEnum.objtypePumpSummary
                        ParameterIndex = DesignAlertSet(DesignAlertIndex).GetObjectIndexInList(ObjectCount)
                        JctObj(ParameterIndex).AddDesignAlert(DesignAlertSet(DesignAlertIndex).DASetID, 2, COMPDATA.objtypesEnum.objtypePumpSummary)
                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        ParameterIndex = DesignAlertSet(DesignAlertIndex).GetObjectIndexInList(ObjectCount)
                        JctObj(ParameterIndex).AddDesignAlert(DesignAlertSet(DesignAlertIndex).DASetID, 2, COMPDATA.objtypesEnum.objtypeValveSummary)
                    Case COMPDATA.objtypesEnum.objtypeHexSummary
                        ParameterIndex = DesignAlertSet(DesignAlertIndex).GetObjectIndexInList(ObjectCount)
                        JctObj(ParameterIndex).AddDesignAlert(DesignAlertSet(DesignAlertIndex).DASetID, 2, COMPDATA.objtypesEnum.objtypeHexSummary)
                    Case COMPDATA.objtypesEnum.objtypeTankSummary
                        ParameterIndex = DesignAlertSet(DesignAlertIndex).GetObjectIndexInList(ObjectCount)
                        JctObj(ParameterIndex).AddDesignAlert(DesignAlertSet(DesignAlertIndex).DASetID, 2, COMPDATA.objtypesEnum.objtypeTankSummary)
                End Select
            Next ObjectCount

        Next DesignAlertIndex

    End Sub


    '****************************************************************************
    'routine:       CopyMeFrom()
    '
    'description:   Copies the given design alert manager
    '****************************************************************************
    Public Sub CopyMeFrom(ByVal OtherDAManager As CDesignAlertManager)
        ' Rebuilds this manager as a copy of the other one. Each set is a new CDesignAlertSet
        ' filled by its own CopyMeFrom, so indexes and IDs match the source one for one.
        Dim DAIndex As Integer

        'Clear any existing design alert sets
        ClearAllDesignAlertSets()

        'Calc the size of the arrays:
        For DAIndex = 1 To OtherDAManager.NumDesignAlertSets
            NumDesignAlertSets = NumDesignAlertSets + 1
            ReDim Preserve DesignAlertSet(NumDesignAlertSets)
            DesignAlertSet(NumDesignAlertSets) = New CDesignAlertSet
            DesignAlertSet(NumDesignAlertSets).CopyMeFrom(OtherDAManager.DesignAlertSet(DAIndex), False, False)
        Next DAIndex

        ' Taken from the source rather than recomputed, so new sets in the copy get the same IDs
        ' the source would hand out.
        NextDesignAlertID = OtherDAManager.NextDesignAlertID

    End Sub


    '****************************************************************************
    'routine:       CheckDAHitStatus()
    '
    'description:   Called once each solution pass.  Checks all "force" designer
    '               alerts and flags each that is true at this moment.
    '****************************************************************************
    Public Sub CheckDAHitStatus(ByVal TimeStep As Long)
        ' Every set is called with the time step, whatever its object type.
        Dim DAIndex As Integer

        For DAIndex = 1 To NumDesignAlertSets
            DesignAlertSet(DAIndex).CheckDAHitStatus(TimeStep)
        Next DAIndex
    End Sub


    '****************************************************************************
    'routine:       ClearAllDAHitStatus()
    '
    'description:   Called at the start of a solution to start from scratch each week.
    '               If OnlyForces is True then only resets force designer alerts--ALL solutions
    '               reset the force dsigner alerts.
    '****************************************************************************
    Public Sub ClearAllDAHitStatus(Optional ByVal OnlyForces As Boolean = False)
        ' OnlyForces True resets just the force sets. The default resets every set.
        Dim DAIndex As Integer

        If OnlyForces Then
            For DAIndex = 1 To NumDesignAlertSets
                If DesignAlertSet(DAIndex).DASetObjType = COMPDATA.objtypesEnum.objtypeForceSet Then
                    DesignAlertSet(DAIndex).ResetAllDAHitStatus()
                End If
            Next DAIndex

        Else
            'reset everything, force and non-force designer alerts
            For DAIndex = 1 To NumDesignAlertSets
                DesignAlertSet(DAIndex).ResetAllDAHitStatus()
            Next DAIndex
        End If

    End Sub


    '****************************************************************************
    'routine:       dbgPrintAllHitStatus()
    '
    'description:   Prints the hit status of each of the alerts to a trace file.
    '****************************************************************************
    Public Sub dbgPrintAllHitStatus()
        Dim DAIndex As Integer

        For DAIndex = 1 To NumDesignAlertSets
            DesignAlertSet(DAIndex).dbgPrintAllHitStatus()
        Next DAIndex
    End Sub


    '****************************************************************************
    'routine:       GetOutputDisplayStrings()
    '
    'description:   Returns a string describing each of the alerts which were hit during
    '               the analysis.
    '****************************************************************************
    Public Sub GetOutputDisplayStrings(ByRef CheckObjectType As COMPDATA.objtypesEnum, ByRef NumItemsInHitString As Integer, ByRef HitDispString() As String)
        ' The same count and array are passed to every set in index order, so the strings appear
        ' in set order. The caller sets the starting count.
        Dim DAIndex As Integer

        For DAIndex = 1 To NumDesignAlertSets
            DesignAlertSet(DAIndex).GetOutputDisplayStrings(CheckObjectType, NumItemsInHitString, HitDispString)
        Next DAIndex
    End Sub


    '****************************************************************************
    'procedure     MakeAllDASetsValidForApp()
    '
    'purpose       called by App after a slurry change to delete invalid design alerts
    '****************************************************************************
    Public Sub MakeAllDASetsValidForApp()
        ' Deletes every set that has at least one parameter with no calc output mapping. The loop
        ' runs from the last set down, so a delete only shifts sets that have already been
        ' checked.
        Dim DAIndex As Integer
        Dim AllValid As Boolean
        Dim ParamIndex As Integer
        Dim NumCalcPArams As Integer
        Dim CalcParamID As Integer
        Dim CalcLocID As Integer
        Dim TransCalcParamID As Integer
        Dim MaxMinFlag As MaxMinEnum

        'Run set
        For DAIndex = NumDesignAlertSets To 1 Step -1
            AllValid = True
            With DesignAlertSet(DAIndex)

                'Check this set
                For ParamIndex = 1 To .NumDesignAlertParams
                    With .DesignAlertParam(ParamIndex)
                        'Get calc param ID for the alert data
                        GetCalcOutputParamIDFromAlertParam(.ObjType, .Parameter, 1, .MinMax, NumCalcPArams, CalcParamID, CalcLocID, TransCalcParamID)
                        'If this alert has a problem, then dont add it to the list
                        If (CalcParamID <= 0) Or (NumCalcPArams = 0) Then
                            AllValid = False
                            ' Leaves only the parameter loop. One failing parameter is enough to
                            ' delete the whole set.
                            Exit For
                        End If
                    End With
                Next ParamIndex

            End With

            'If not all parameters are valid, then delete the set
            If Not AllValid Then DeleteDesignAlert(DAIndex)
        Next DAIndex

    End Sub


    '****************************************************************************
    'procedure      GetCalcOutputParamIDFromAlertParam()
    '
    'purpose        Converts given design alert parameter index into a related CalcOutput param ID
    '               Set CalcParmIndex to point to this parameter index  1 to NumCalcParams
    '****************************************************************************
    Public Sub GetCalcOutputParamIDFromAlertParam(ByVal DAObjType As COMPDATA.objtypesEnum, ByVal DAParamID As Integer, ByVal CalcParmIndex As Integer, ByVal MinMaxFlag As MaxMinEnum, ByRef NumCalcParams As Integer, ByRef CalcParamID As Integer, ByRef CalcLocation As Integer, ByRef TransCalcParamID As Integer)
        ' Maps one alert parameter to the calc output values it is checked against. NumCalcParams
        ' tells how many locations there are, and CalcParmIndex (1..NumCalcParams) picks one of
        ' them. A parameter ID with no case here keeps the defaults set below: 0 locations and -1
        ' IDs.
        NumCalcParams = 0
        CalcParamID = -1
        CalcLocation = -1
        TransCalcParamID = -1

        Select Case DAObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                Select Case DAParamID
                    Case 3  'poutVelocity
                        NumCalcParams = 2
                        ' Two-location parameters use index 1 for the InPipe value and index 2 for
                        ' the OutPipe value. For example, parameter 3 with index 2 gives
                        ' CalcParamID 2 at OutPipe. An index outside the listed cases leaves
                        ' CalcParamID at -1.
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 1
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 2
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                        ' TransCalcParamID of -1 means there is no separate transient value for
                        ' this parameter.
                        TransCalcParamID = -1
                    Case 4  'poutFrictionGradient
                        ' Single-location parameters set CalcParamID whatever CalcParmIndex is.
                        NumCalcParams = 1
                        CalcParamID = 4
                        CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        TransCalcParamID = 5
                    Case 7  'poutHydVelocityGrad
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 5
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 6
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                        TransCalcParamID = -1
                    Case 10 'poutTotEnergyFTLBperLB
                        NumCalcParams = 3
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 8
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 9
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                            Case 3
                                ' The third location depends on MinMaxFlag: 15 for a min alert, 14
                                ' for any other flag.
                                If MinMaxFlag = MaxMinEnum.MinFlag Then
                                    CalcParamID = 15
                                Else
                                    CalcParamID = 14
                                End If
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                        ' The transient ID here is the same for all three locations.
                        TransCalcParamID = 2
                    Case 13
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 11
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 12
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                        TransCalcParamID = 1
                    Case 140    'poutCriticalSpeed
                        NumCalcParams = 1
                        CalcParamID = 140
                        CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        TransCalcParamID = 3
                    Case 141    'poutCriticalSlope
                        NumCalcParams = 1
                        CalcParamID = 141
                        CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        TransCalcParamID = 4
                    Case 23    'poutTransition 
                        NumCalcParams = 1
                        CalcParamID = 23
                        CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        TransCalcParamID = -1
                    Case 34    'poutDepositVBL
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 32
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 33
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                        TransCalcParamID = -1
                    Case 37 'poutCSDRatioAvg
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 35
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 36
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                        TransCalcParamID = -1
                    Case 41 'poutDBendVolConc
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 39
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 40
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                        TransCalcParamID = -1
                    Case 44 'poutRequiredDepth
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 42
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 43
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                        TransCalcParamID = -1
                    Case 85 'poutRequiredPochon
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 83
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                            Case 2
                                CalcParamID = 84
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                        TransCalcParamID = -1
                    Case 150 'poutPowerPerMD_Pipe
                        NumCalcParams = 1
                        CalcParamID = 150
                        CalcLocation = COMPDATA.CalcLocEnum.InPipe
                        TransCalcParamID = -1

                    Case 151
                        NumCalcParams = 1
                        CalcParamID = 151
                        CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        TransCalcParamID = -1
                    Case 164
                        NumCalcParams = 1
                        CalcParamID = 164
                        CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        TransCalcParamID = -1

                    Case -38    'sum Init Particle Diam(Trans in pipe)
                        ' This parameter maps only in settling slurry mode. In any other mode,
                        ' NumCalcParams stays 0.
                        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                            NumCalcParams = 1
                            CalcParamID = -38
                            CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                            TransCalcParamID = 28
                        Else
                            NumCalcParams = 0
                        End If
                End Select
            ' Junction parameters map only for CalcParmIndex 1. The parameter ID is passed through
            ' as the calc ID, and the location depends on the ID.
            Case COMPDATA.objtypesEnum.objtypeJct
                TransCalcParamID = -1
                Select Case DAParamID
                    Case 1  'poutPressure
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 1
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                        End Select
                    Case 2  'poutPressure
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 2
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                    Case 3  'poutPFgradient
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 3
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                        End Select
                    Case 4  'poutPFgradient
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 4
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                    Case 5  'poutTimeStep
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 5
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                    Case 6  'poutCumHours
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 6
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                    Case 7  'poutTempF
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 7
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                        End Select
                    Case 8  'poutTempF
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 8
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                    Case 9  'poutProdFrom
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 9
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                        End Select
                    Case 10  'poutProdEndTo
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 10
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                End Select

            Case COMPDATA.objtypesEnum.objtypePumpSummary
                TransCalcParamID = -1
                Select Case DAParamID
                    ' Pump parameter IDs pass through unchanged as calc IDs. Case Else means any
                    ' pump parameter ID gets one TransInPipe location.
                    Case 44, 42 'poutNumberPumps 
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                        End Select
                    Case 45, 43 'poutDirtCap 
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                    Case 6     'pump KW - averaged over trans time
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                        ' Set after the inner Select, so it overrides the -1 set at the top of
                        ' this case.
                        TransCalcParamID = 5
                    Case Else      'non-averaged parameters - get value at time end
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                End Select
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                TransCalcParamID = -1
                ' As with pumps, any valve parameter ID is accepted. Only the location and
                ' transient ID depend on it.
                Select Case DAParamID
                    Case 6      'valve setting
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                        End Select
                    Case 17      'CV Delta-P
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                    Case 7      '%open
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                        TransCalcParamID = 24
                    Case 23      '%clogged average
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                        TransCalcParamID = 40
                    Case 8      '%flow average
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                        TransCalcParamID = 44
                    Case 9      '%ave total wc core loss
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                        TransCalcParamID = 48
                    Case Else      'non-averaged parameters - get value at time end
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                End Select

            Case COMPDATA.objtypesEnum.objtypeHexSummary
                TransCalcParamID = -1
                ' Any heat exchanger parameter ID is accepted. Only the location depends on it.
                Select Case DAParamID
                    Case 14      'Heat Flow
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.InPipe
                        End Select
                    Case 6      'Heat in
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.OutPipe
                        End Select
                    Case Else      'non-averaged parameters - get value at time end
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                End Select

            Case COMPDATA.objtypesEnum.objtypeTankSummary   'everything same for all these tanks parameters
                TransCalcParamID = -1
                'All tanks parameters are the same
                NumCalcParams = 1
                ' Every tank parameter ID passes through as a TransInPipe value.
                Select Case CalcParmIndex
                    Case 1
                        CalcParamID = DAParamID
                        CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                End Select

            Case COMPDATA.objtypesEnum.objtypeForceSet
                TransCalcParamID = -1
                ' Only force parameters 2, 4, 6 and 11 map. Any other force parameter keeps 0
                ' locations.
                Select Case DAParamID
                    Case 2, 4, 6    'pipefrom info
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = DAParamID
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                    Case 11     'sump area
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 11
                                CalcLocation = COMPDATA.CalcLocEnum.TransInPipe
                        End Select
                End Select
        End Select
    End Sub


    '****************************************************************************
    'routine:       RenameDesignAlertSet()
    '
    'description:   Renames the given design alert.  The NewDAName is the new name to apply to the set.  The old name may or
    '               may not be specified via OldDAName.  If it is not specified then the set indexed by LocalDASetIndex
    '               (if > 0) is used.  If it is specified then LocalDASetIndex is overwritten with the OldDASetName
    '****************************************************************************
    Public Sub RenameDesignAlertSet(ByVal LocalDASetIndex As Integer, ByVal OldDAName As String, ByVal NewDAName As String)
        ' An index of 0 means "find the set by OldDAName". A nonzero index is used as given,
        ' OldDAName is ignored, and the index must be in 1..NumDesignAlertSets.
        If LocalDASetIndex = 0 Then LocalDASetIndex = GetDAIndexFromName(OldDAName)
        If LocalDASetIndex = 0 Then Exit Sub

        ' The new name is not checked against the other sets. A duplicate name hides the later set
        ' from GetDAIndexFromName and ConvertAndAddOldDA.
        DesignAlertSet(LocalDASetIndex).DASetName = NewDAName

    End Sub


    '****************************************************************************
    'routine:       MoveDesignAlertSet()
    '
    'description:   Moves the design alert up or down in the table.  The indexes of neighbors
    '               is changed as a result of this move
    '****************************************************************************
    Public Function MoveDesignAlertSet(ByVal LocalDASetIndex As Integer, ByVal Direction As Integer) As Boolean
        ' Swaps the set with the one Direction slots away; for example, -1 moves it up one and +1
        ' moves it down one. The function returns False when either index would fall outside
        ' 1..NumDesignAlertSets. IDs move with their sets, but index-keyed tree nodes and list
        ' rows need a rebuild afterwards.
        Dim TempDA As CDesignAlertSet

        If (LocalDASetIndex <= 0) Or (LocalDASetIndex > NumDesignAlertSets) Then
            'Bad index
        ElseIf (Direction > 0) And (LocalDASetIndex + Direction > NumDesignAlertSets) Then
            'Moving down beyond bottom
        ElseIf (Direction < 0) And (LocalDASetIndex + Direction < 1) Then
            'Moving up beyond top
        Else
            TempDA = DesignAlertSet(LocalDASetIndex)
            DesignAlertSet(LocalDASetIndex) = DesignAlertSet(LocalDASetIndex + Direction)
            DesignAlertSet(LocalDASetIndex + Direction) = TempDA
            Return True
        End If
    End Function

    '****************************************************************************
    'routine:       GetTotalDAOutputRecords()
    '
    'description:   Returns the total number of records required to write data for
    '               all design alerts to the calc output file
    '****************************************************************************
    Public Function GetTotalDAOutputRecords() As Integer
        Dim TotalNumRecords As Integer = 0

        Return TotalNumRecords
    End Function

    '****************************************************************************
    'routine:       GetOutFileRecArray()
    '
    'description:   Fills the given array with the relevant parameters for the 
    '               manager and its children so that they can be written to
    '               the calc output file.
    '****************************************************************************
    Public Sub GetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer)
        ' Layout in OutFileRecs, starting at index 1: version, set count and NumOutFileRecsPerObj,
        ' then each set's own records. Each set advances OutFileRecPtr by the number of records it
        ' writes. NumRecords 0 writes nothing. Any exception, such as an array that is too short,
        ' is swallowed and leaves the array partly filled.
        Dim DAIndex As Integer
        Dim OutFileRecPtr As Integer

        ' With NumRecords 0 nothing is written, not even the header.
        If NumRecords = 0 Then Exit Sub
        OutFileRecPtr = 0

        Try

            'Header info
            If NumDesignAlertSets > 0 Then
                OutFileRecPtr = OutFileRecPtr + 1
                OutFileRecs(OutFileRecPtr) = DAOutFileVersion
                OutFileRecPtr = OutFileRecPtr + 1
                OutFileRecs(OutFileRecPtr) = NumDesignAlertSets
                OutFileRecPtr = OutFileRecPtr + 1
                OutFileRecs(OutFileRecPtr) = NumOutFileRecsPerObj

                'Ask each design alert to write itself to the calc output file
                For DAIndex = 1 To NumDesignAlertSets
                    DesignAlertSet(DAIndex).GetOutFileRecArray(NumRecords, OutFileRecs, OutFileRecPtr)
                Next DAIndex
            End If

            If OutFileRecPtr <> NumRecords Then
                'Error!!!????
            End If

        Catch excep As Exception

        End Try
    End Sub

    '****************************************************************************
    'routine:       SetOutFileRecArray()
    '
    'description:   Loads Values from the array into the da objs
    '****************************************************************************
    Public Sub SetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer)
        ' Reads the layout written by GetOutFileRecArray. Each record group carries a set ID, and
        ' hits are loaded into whichever current set has that ID. Exceptions are swallowed.
        Dim DAIndex As Integer
        Dim OutFileRecPtr As Integer
        Dim ExpectedFileVersionNum As Integer
        Dim NumSetsInFile As Integer
        Dim NumFileObjRecs As Integer
        Dim I, J As Integer
        Dim LoadSetID As Integer

        If NumRecords = 0 Then Exit Sub

        'Clear current hit status in case da has been removed or modified
        Call ClearAllDAHitStatus()

        OutFileRecPtr = 0

        'Global header
        Try
            ' The header is read only when the model currently has sets. With no sets, the file's
            ' records are not read at all.
            If CInt(NumDesignAlertSets) > 0 Then
                OutFileRecPtr = OutFileRecPtr + 1
                ExpectedFileVersionNum = OutFileRecs(OutFileRecPtr)
                OutFileRecPtr = OutFileRecPtr + 1
                NumSetsInFile = OutFileRecs(OutFileRecPtr)
                OutFileRecPtr = OutFileRecPtr + 1
                NumFileObjRecs = OutFileRecs(OutFileRecPtr)

                For I = 1 To NumSetsInFile
                    'Get the set ID
                    OutFileRecPtr = OutFileRecPtr + 1
                    LoadSetID = OutFileRecs(OutFileRecPtr)

                    'Convert da ID into da Index, and then load hit information
                    '  This is done so that if a da is ever deleted then its
                    '  information is not going to be transferred to a different
                    '  set which has the same index
                    DAIndex = GetDAIndexFromSetID(LoadSetID)
                    ' A set whose ID is no longer in the model is skipped. Its hits are not given
                    ' to whichever set now has that index, and its records (parameter count, then
                    ' per parameter its parameter, object type and item count and the items'
                    ' records) are stepped over so the sets after it read their own.
                    If DAIndex > 0 Then
                        DesignAlertSet(DAIndex).SetOutFileRecArray(NumRecords, OutFileRecs, NumFileObjRecs, OutFileRecPtr)
                    Else
                        OutFileRecPtr = OutFileRecPtr + 1
                        For J = 1 To OutFileRecs(OutFileRecPtr)
                            OutFileRecPtr = OutFileRecPtr + 3
                            OutFileRecPtr = OutFileRecPtr + OutFileRecs(OutFileRecPtr) * NumFileObjRecs
                        Next J
                    End If
                Next I
            End If

            If OutFileRecPtr <> NumRecords Then
                'Error!!!???
            End If

        Catch excep As Exception

        End Try
    End Sub


End Class
