' Partial form code that shows a loaded cost database as a summary tree and copies that tree to
' the clipboard as text. SetSummaryIconImages fills CostDBIcons once in a fixed order, and
' FillSummaryTree depends on that order for every image index it passes. FillSummaryTree makes
' three passes over CostDB's cost groups to build Pipe Costs, Junction Costs and Fittings/Losses
' Costs branches, and finds existing nodes again by string keys made from the parent key plus a
' prefix. LoadKBaseFile fills the temporary material and junction arrays that FillSummaryTree
' reads for pipe icons. BTN_Copy flattens the tree through a list box, and a KeyDown handler sends
' F1 to the Help button.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars  'Has constants for special characters as well
Imports EGIS.ShapeFileLib
Imports MatLibArrow6

Imports Microsoft.Win32
Imports System.Data.OleDb

Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_Abbreviations_Idelchik As System.Windows.Forms.Label

	'Temporary data that only exists within CostDB code
	
	
	Private Sub SetSummaryIconImages()
		
		' The Count = 0 test means a second call adds nothing, so image positions never shift or
		' double. The trailing labels count from 1, but ImageList indexes start at 0, so the index
		' used for an image is its label minus one; for example COSTDB_CostItem, labelled 11, is
		' image 10 for every cost line.
		If CostDBIcons.Images.Count = 0 Then
			
			'the order of adding items to this image list is important, as the index is referenced
			'do not change the sequence (unless you like having to go fix the code
			
			'materials
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_MasterMaterial)  '1
			' Labels 2 to 4 are three material icon variants, and FillSummaryTree chooses one with
			' GroupMaterial: case 1 uses index 1 (MTL_AFTMaterial), case 2 uses index 3
			' (MTL_LocalMaterial), and any other value uses index 2 (MTL_ExternalMaterial).
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_AFTMaterial)  '2
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_ExternalMaterial)  '3
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_LocalMaterial)  '4
			
			' Size and type icons follow the same three-way order as the materials, so the same
			' GroupMaterial case picks size index 4, 6 or 5 and type index 7, 9 or 8.
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_AFTSize)  '5
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_ExternalSize)  '6
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_LocalSize)  '7
			
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_AFTType)  '8
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_ExternalType)  '9
			CostDBIcons.Images.Add(My.Resources.Resources.MTL_LocalType)  '10
			
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_CostItem)  '11
			
			'class groups
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_PipeCost)  '12
			' The class-group icons back the top-level nodes: Pipe Costs uses index 11 (label 12),
			' Junction Costs uses 12 and Fittings/Losses Costs uses 13.
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_JctCost)  '13
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_AddLossCost)  '14
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_FlangeCost)  '15
			
			'junctions
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_Junction)  '16
			' Junction name nodes use index 15 (label 16), and additional loss name nodes use
			' index 16 (label 17).
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_AddLoss)  '17
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_Flange)  '18
			
			' These type icons serve the level above the names: junction-type nodes use index 18
			' (label 19), and additional loss category nodes use index 19 (label 20).
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_JunctionType)  '19
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_AddLossType)  '20
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_FlangeType)  '21
			
			' This last image is used as index 21 for the optional configuration node under a pump
			' junction.
			CostDBIcons.Images.Add(My.Resources.Resources.COSTDB_Pump)  '22
			
		End If
		
	End Sub
	
	''' <summary>
	''' FillSummaryTree calls this instead of the three-section build when the first cost item
	''' reports IsKBaseCost.
	''' </summary>
	Private Sub FillKBaseSummary()

	End Sub
	
	''' <summary>
	''' FileNum and DBType go on to CostDB's readers. Pipe material results land in TempMaterials
	''' and NumTempMaterials, and junction results land in TempCustomJct and NumTempCustomJcts.
	''' FillSummaryTree later reads TempMaterials(1) to choose pipe icons.
	''' </summary>
	Private Sub LoadKBaseFile(ByRef FileNum As Integer, ByRef DBType As Integer)
		
		Dim i As Integer
		
		' In EXE_Mode a failing statement, such as a missing tab page or a reader error, is
		' skipped and the next one runs. Scale tables can therefore still be loaded after a failed
		' read. Outside EXE_Mode the first error goes up to the caller.
		If EXE_Mode Then On Error Resume Next
		
		' Pages 1 through 6 are hidden, and page 0 keeps its visibility. This needs TAB_Specs to
		' have at least seven pages; with fewer, the first missing index raises an out-of-range
		' error.
		For i = 1 To 6
			Me.TAB_Specs.TabPages(i).Visible = False
		Next 
		
        CostDB.ReadAllPipeMaterialCosts(TempMaterials, NumTempMaterials, Me.CostDBFilename, FileNum, False, DBType)
        CostDB.ReadAllJctCosts(TempCustomJct, NumTempCustomJcts, Me.CostDBFilename, FileNum, False, DBType)
        ' The conversion runs before LoadScaleTables, so the form loads the scale tables only
        ' after the KBase data in the same file has been turned into them.
        Call CostDB.ConvertKBaseToScaleTables(Me.CostDBFilename, FileNum)
        Call LoadScaleTables()

    End Sub

    ''' <summary>
    ''' F1 calls BTN_Help_Click directly, with BTN_Help as sender and new EventArgs, so help behaves
    ''' the same as a click on the button.
    ''' </summary>
    Private Sub CostDatabaseForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 moves the Shift, Control and Alt flags (&H10000, &H20000,
        ' &H40000) down to 1, 2 and 4. For example, Ctrl+Shift+F1 has KeyData &H30070 and gives 3.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Modifiers must equal Control exactly, so Ctrl+Shift+K does not take this branch. A key
        ' that does match it skips the F1 test below.
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' The tree is rebuilt from scratch with three passes over the cost groups, one per
    ''' RefersToType. All pipe branches therefore come first, then all junction branches, then all
    ''' loss branches, whatever the group order. Each child key is its parent's key plus a short
    ''' prefix and name, so FindTreeNodeByNameKey can tell whether a node exists. Groups that share
    ''' a material, junction or category reuse one node.
    ''' </summary>
    Private Sub FillSummaryTree()

        Dim Indx As Integer
        Dim TempNode, TempCostNode As System.Windows.Forms.TreeNode
        Dim ParentNodeText, ChildNodeText As String
        Dim NewNodeText As String
        Dim TempCostText As String
        Dim GroupMaterial As Integer
        Dim MaterialLevel, SizeLevel, TypeLevel As System.Windows.Forms.TreeNode
        Dim pMaterialName, pSizeName, pTypeName As String
        Dim MaterialNameKey, SizeNameKey, TypeNameKey As String
        Dim JunctionNode As System.Windows.Forms.TreeNode
        Dim JunctionNodeNameKey As String
        Dim JunctionConfig As String
        Dim JctPumpConfigNameKey, JctNameKey As String
        Dim JctConfigNode As System.Windows.Forms.TreeNode, JctNode As System.Windows.Forms.TreeNode
        Dim PtrGroup As CCostGroup
        Dim Index As Integer
        Dim PtrCostItem As CCostItem
        Dim CategoryName As String, AddLossCatNode As System.Windows.Forms.TreeNode
        Dim AddLossCatNameKey As String
        Dim AddLossTypeIndex As Integer
        Dim AddLossNode As System.Windows.Forms.TreeNode
        ' This flag is set once a section's master node is added. Each pass creates its top-level
        ' node at most once, and only when a matching group exists. The flag is cleared before
        ' each later pass.
        Dim IgnoreFirstChildItem As Boolean
        Dim CostPerFromID As Optimization.costperEnum

        ' Clearing first means an unloaded database leaves an empty tree rather than the previous
        ' contents.
        TVW_Summary.Nodes.Clear()

        ' AndAlso keeps CostItem(1) from being read when NumberOfCostItems is 0. Only the first
        ' cost item decides whether the whole database goes through FillKBaseSummary.
        If (Not Me.CostDBLoaded) Then
            'nothing
        ElseIf (Me.CostDB.NumberOfCostItems > 0 AndAlso Me.CostDB.CostItem(1).IsKBaseCost) Then
            Call FillKBaseSummary()
        Else
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The tree stays hidden while nodes are added and is shown again after the third pass,
            ' so it does not redraw after each node.
            TVW_Summary.Visible = False

            ' Assigning CostDBIcons here ties every image index below to the order fixed in
            ' SetSummaryIconImages.
            TVW_Summary.ImageList = CostDBIcons

            'get pipe costs
            With CostDB
                For Index = 1 To .NumberOfCostGroups
                    PtrGroup = .CostGroup(Index)
                    If (PtrGroup.RefersToType = CCostGroup.refertypeEnum.refersPipeCosts) Then
                        'add master "Pipe costs" node
                        If (Not IgnoreFirstChildItem) Then
                            IgnoreFirstChildItem = True
                            ' This Nodes.Add overload takes key, text, image index and selected
                            ' image index, so Pipe Costs shows image 11 whether or not it is
                            ' selected. Its key 'PipeCosts' is the parent key for material nodes.
                            TempCostNode = TVW_Summary.Nodes.Add("PipeCosts", "Pipe Costs", 11, 11)
                            ' GroupMaterial is read once, from the first entry of TempMaterials.
                            ' It then picks the icon set for every pipe material, size and type
                            ' node in this pass.
                            GroupMaterial = TempMaterials(1).MSTSourceDBIndex
                        End If

                        'materials
                        pMaterialName = GetFieldFromReference(1, PtrGroup.RefersToName, sepTypeEnum.SepTypeComma)
                        ' Fields 1, 2 and 3 of the comma-separated RefersToName become the
                        ' material, size and type levels. If those fields are A, B and C, the keys
                        ' are 'mA', 'mA-sB' and 'mA-sB-tC', and the cost lines are 'mA-sB-tC-c1',
                        ' '-c2' and so on.
                        MaterialNameKey = "m" & pMaterialName

                        ' This lookup lets a later group with the same material add only the
                        ' levels it lacks, instead of a duplicate material node.
                        If (FindTreeNodeByNameKey(TVW_Summary, MaterialNameKey) Is Nothing) Then
                            'add material node
                            Select Case GroupMaterial
                                Case 1
                                    MaterialLevel = AddNodeToTreeView(TVW_Summary, _
                                        "PipeCosts", _
                                        MaterialNameKey, _
                                        pMaterialName, _
                                        1, _
                                        Nothing)
                                Case 2
                                    MaterialLevel = AddNodeToTreeView(TVW_Summary, _
                                        "PipeCosts", _
                                        MaterialNameKey, _
                                        pMaterialName, _
                                        3, _
                                        Nothing)
                                Case Else
                                    MaterialLevel = AddNodeToTreeView(TVW_Summary, _
                                        "PipeCosts", _
                                        MaterialNameKey, _
                                        pMaterialName, _
                                        2, _
                                        Nothing)
                            End Select

                        End If

                        ' The size key contains the material key, so the same size under two
                        ' materials gives two separate nodes.
                        pSizeName = GetFieldFromReference(2, PtrGroup.RefersToName, sepTypeEnum.SepTypeComma)
                        SizeNameKey = MaterialNameKey & "-s" & pSizeName

                        If (FindTreeNodeByNameKey(TVW_Summary, SizeNameKey) Is Nothing) Then
                            'add material's size node
                            Select Case GroupMaterial
                                Case 1
                                    SizeLevel = AddNodeToTreeView(TVW_Summary, _
                                        MaterialNameKey, _
                                        SizeNameKey, _
                                        pSizeName, _
                                        4, _
                                        Nothing)
                                Case 2
                                    SizeLevel = AddNodeToTreeView(TVW_Summary, _
                                        MaterialNameKey, _
                                        SizeNameKey, _
                                        pSizeName, _
                                        6, _
                                        Nothing)
                                Case Else
                                    SizeLevel = AddNodeToTreeView(TVW_Summary, _
                                        MaterialNameKey, _
                                        SizeNameKey, _
                                        pSizeName, _
                                        5, _
                                        Nothing)
                            End Select

                        End If

                        pTypeName = GetFieldFromReference(3, PtrGroup.RefersToName, sepTypeEnum.SepTypeComma)
                        TypeNameKey = SizeNameKey & "-t" & pTypeName

                        If (FindTreeNodeByNameKey(TVW_Summary, TypeNameKey) Is Nothing) Then
                            'add material's type node
                            Select Case GroupMaterial
                                Case 1
                                    TypeLevel = AddNodeToTreeView(TVW_Summary, _
                                        SizeNameKey, _
                                        TypeNameKey, _
                                        pTypeName, _
                                        7, _
                                        Nothing)
                                Case 2
                                    TypeLevel = AddNodeToTreeView(TVW_Summary, _
                                        SizeNameKey, _
                                        TypeNameKey, _
                                        pTypeName, _
                                        9, _
                                        Nothing)
                                Case Else
                                    TypeLevel = AddNodeToTreeView(TVW_Summary, _
                                        SizeNameKey, _
                                        TypeNameKey, _
                                        pTypeName, _
                                        8, _
                                        Nothing)
                            End Select

                        End If

                        ' Cost lines are numbered from 1 within the group. The number is part of
                        ' the node key, not the displayed text.
                        For Indx = 1 To PtrGroup.NumberOfCostItems
                            PtrCostItem = PtrGroup.CostItem(Indx)
                            'get the cost type
                            If (EmptyString(PtrCostItem.Name)) Then
                                ' An empty Name gives '<cost type>= ', and a nonempty one gives
                                ' '<cost type> (Name)= ' with the name trimmed.
                                TempCostText = GetObjectiveCostTypeNameFromID(PtrCostItem.CostID, False) & "= "
                            Else
                                TempCostText = GetObjectiveCostTypeNameFromID(PtrCostItem.CostID, False) _
                                    & " (" & Trim(PtrCostItem.Name) & ")= "
                            End If

                            ' Material and installation costs are shown per one unit. Every other
                            ' cost type is shown per two units and gets a time-table note when one
                            ' is named. For example, a material cost of 12.5 with DependentUnits
                            ' 'ft' reads '<type>= 12.5 per ft', if ToSTR gives '12.5'.
                            Select Case GetObjectiveCostTypeFromID(PtrCostItem.CostID)
                                Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                                    TempCostText = TempCostText _
                                        & ToSTR(PtrCostItem.CostValue) & " per " & PtrCostItem.DependentUnits
                                Case Else
                                    TempCostText = TempCostText _
                                            & ToSTR(PtrCostItem.CostValue) & " per " & PtrCostItem.DependentUnits _
                                            & " per " & PtrCostItem.Dependent2Units
                                    If (Not EmptyString(PtrCostItem.TimeScaleTable)) Then
                                        TempCostText = TempCostText & " (Time table: " & PtrCostItem.TimeScaleTable & ")"
                                    End If
                            End Select

                            'ref count reduced by 1, setting to nothing deleted the object
                            PtrCostItem = Nothing


                            ' The cost line hangs under the type key built above, whether that
                            ' node was added now or by an earlier group.
                            ChildNodeText = TypeNameKey & "-c" & ToSTR(Indx)
                            TempNode = AddNodeToTreeView(TVW_Summary, _
                                TypeNameKey, _
                                ChildNodeText, _
                                TempCostText, _
                                10, _
                                Nothing)
                        Next Indx
                    End If

                    'ref count reduced by 1, setting to nothing deleted the object
                    PtrGroup = Nothing

                Next Index
            End With


            ' Resetting the flag lets the junction pass add its own master node on its first
            ' junction group.
            IgnoreFirstChildItem = False

            'get junction costs
            With CostDB
                For Index = 1 To .NumberOfCostGroups
                    PtrGroup = .CostGroup(Index)
                    If (PtrGroup.RefersToType = CCostGroup.refertypeEnum.refersJunctionCosts) Then
                        'add master "junction costs" node
                        If (Not IgnoreFirstChildItem) Then
                            IgnoreFirstChildItem = True
                            ' Junction Costs uses image 12. Its key 'JctCosts' is the parent key
                            ' for junction-type nodes.
                            TempCostNode = TVW_Summary.Nodes.Add("JctCosts", "Junction Costs", 12, 12)
                        End If

                        ' Junction-type nodes are keyed 'j' plus the JunctionTypeText of the
                        ' group's JctType, so all groups of one junction type share one node.
                        NewNodeText = JunctionTypeText(PtrGroup.JctType)
                        JctNameKey = "j" & NewNodeText

                        If (FindTreeNodeByNameKey(TVW_Summary, JctNameKey) Is Nothing) Then
                            'add name node to the junctions node
                            JctNode = AddNodeToTreeView(TVW_Summary, _
                                "JctCosts", _
                                JctNameKey, _
                                NewNodeText, _
                                18, _
                                Nothing)
                        End If

                        'add the second level config
                        'JctName expected <type like "tee generalized" or "elbow fabricated"> , -s<1st child name>, -t<2nd child name> (<item A>, <item B>) _
                        '  Like -t<third child name> if it were used, which is not the case at this time

                        If (PtrGroup.JctType = ConfigType.CONFIG_PUMP) Then
                            ' For pump groups, field 2 of RefersToName goes to
                            ' SplitPumpConfigRefersTo along with JunctionConfig. The name key is
                            ' built from ParentNodeText only after that call.
                            ParentNodeText = GetFieldFromReference(2, PtrGroup.RefersToName, sepTypeEnum.SepTypeComma)
                            SplitPumpConfigRefersTo(ParentNodeText, JunctionConfig)
                            JunctionNodeNameKey = JctNameKey & "-n" & ParentNodeText

                            If (FindTreeNodeByNameKey(TVW_Summary, JunctionNodeNameKey) Is Nothing) Then
                                'add junction name node to the junctions node
                                JunctionNode = AddNodeToTreeView(TVW_Summary, _
                                    JctNameKey, _
                                    JunctionNodeNameKey, _
                                    ParentNodeText, _
                                    15, _
                                    Nothing)
                            End If

                            ' Cost items attach to JctPumpConfigNameKey. That is the name node's
                            ' key unless JunctionConfig is nonempty; then a '-cfg' node sits in
                            ' between. For example, type T, name N and config C give 'jT-nN-cfgC'
                            ' and the cost line 'jT-nN-cfgC-c1'.
                            JctPumpConfigNameKey = JunctionNodeNameKey
                            If (Len(JunctionConfig) > 0) Then
                                JctPumpConfigNameKey = JunctionNodeNameKey & "-cfg" & JunctionConfig

                                'add junction config node to the junctions node
                                If (FindTreeNodeByNameKey(TVW_Summary, JctPumpConfigNameKey) Is Nothing) Then
                                    JctConfigNode = AddNodeToTreeView(TVW_Summary, _
                                        JunctionNodeNameKey, _
                                        JctPumpConfigNameKey, _
                                        JunctionConfig, _
                                        21, _
                                        Nothing)
                                End If

                            End If

                        Else
                            ' Non-pump groups have no config level; field 2 of RefersToName
                            ' becomes the name node under the junction-type node.
                            ParentNodeText = GetFieldFromReference(2, PtrGroup.RefersToName, sepTypeEnum.SepTypeComma)
                            JunctionNodeNameKey = JctNameKey & "-n" & ParentNodeText

                            If (FindTreeNodeByNameKey(TVW_Summary, JunctionNodeNameKey) Is Nothing) Then
                                'add junction name node to the junctions node
                                JunctionNode = AddNodeToTreeView(TVW_Summary, _
                                    JctNameKey, _
                                    JunctionNodeNameKey, _
                                    ParentNodeText, _
                                    15, _
                                    Nothing)
                            End If
                            ' Setting this key in both branches gives the item loop below one
                            ' parent key.
                            JctPumpConfigNameKey = JunctionNodeNameKey
                        End If


                        'add individual cost items
                        For Indx = 1 To PtrGroup.NumberOfCostItems
                            PtrCostItem = PtrGroup.CostItem(Indx)
                            'get the cost type
                            If (EmptyString(PtrCostItem.Name)) Then
                                TempCostText = GetObjectiveCostTypeNameFromID(PtrCostItem.CostID, False) & "= "
                            Else
                                TempCostText = GetObjectiveCostTypeNameFromID(PtrCostItem.CostID, False) _
                                    & " (" & Trim(PtrCostItem.Name) & ")= "
                            End If


                            ' Only material, installation and maintenance costs get a value in
                            ' junction lines. Any other cost type leaves the text as the '<type>=
                            ' ' prefix alone.
                            Select Case GetObjectiveCostTypeFromID(PtrCostItem.CostID)
                                Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation, optobjCostTypeEnum.optobjCostTypeMaintenance
                                    ' With a junction cost table, the value is shown as a
                                    ' multiplier on the named table, e.g. 'Multiplier: 1.2 (Cost
                                    ' table: X)'. Otherwise it is shown as a direct price.
                                    If (PtrCostItem.TableUsage = CCostItem.tblusageEnum.tblusageJctCostTable) Then
                                        TempCostText = TempCostText _
                                            & "Multiplier: " & ToSTR(PtrCostItem.CostValue)
                                        TempCostText = TempCostText _
                                            & " (Cost table: " & PtrCostItem.SizeScaleTable & ")"
                                    Else
                                        ' GetCostPerFromID sets the unit. Per-item costs read 'per
                                        ' item' and ignore DependentUnits; all others use
                                        ' DependentUnits.
                                        CostPerFromID = GetCostPerFromID(PtrCostItem.CostID)
                                        If (CostPerFromID = costperEnum.costperItem) Then
                                            TempCostText = TempCostText _
                                                 & ToSTR(PtrCostItem.CostValue) & " per item"
                                        Else
                                            TempCostText = TempCostText _
                                                & ToSTR(PtrCostItem.CostValue) & " per " & PtrCostItem.DependentUnits
                                        End If

                                        ' The multiplier-table note is added only when the item
                                        ' uses a multiplier table and names one. The time-table
                                        ' note below applies to the cost-table form and the
                                        ' direct-price form alike.
                                        If (PtrCostItem.TableUsage = CCostItem.tblusageEnum.tblusageJctMultiplierTable _
                                                And Not EmptyString(PtrCostItem.SizeScaleTable)) Then
                                            TempCostText = TempCostText & " (Multiplier table: " & PtrCostItem.SizeScaleTable & ")"
                                        End If
                                    End If
                                    If (Not EmptyString(PtrCostItem.TimeScaleTable)) Then
                                        TempCostText = TempCostText & " (Time table: " & PtrCostItem.TimeScaleTable & ")"
                                    End If
                            End Select

                            'ref count reduced by 1, setting to nothing deleted the object
                            PtrCostItem = Nothing


                            ' Line keys extend whichever parent was chosen above, so pump lines
                            ' with a config sit one level deeper than other junction lines.
                            ChildNodeText = JctPumpConfigNameKey & "-c" & ToSTR(Indx)
                            TempNode = AddNodeToTreeView(TVW_Summary, _
                                JctPumpConfigNameKey, _
                                ChildNodeText, _
                                TempCostText, _
                                10, _
                                Nothing)
                        Next Indx

                    End If

                    'ref count reduced by 1, setting to nothing deleted the object
                    PtrGroup = Nothing

                Next Index
            End With


            ' The flag is cleared again so the loss pass creates its 'AddLossCosts' master node
            ' (image 13) on its first matching group.
            IgnoreFirstChildItem = False

            'get addtional loss costs
            With CostDB
                For Index = 1 To .NumberOfCostGroups
                    PtrGroup = .CostGroup(Index)
                    If (PtrGroup.RefersToType = CCostGroup.refertypeEnum.refersAddLossCosts) Then
                        'add master "Additional loss costs" node
                        If (Not IgnoreFirstChildItem) Then
                            IgnoreFirstChildItem = True
                            TempCostNode = TVW_Summary.Nodes.Add("AddLossCosts", "Fittings/Losses Costs", 13, 13)
                        End If

                        'get the index number of this additional loss
                        AddLossTypeIndex = COMPDATA.AddLossMgr.GetAddLossIndex(CInteger(PtrGroup.RefersToName, False))

                        'not 0, item found in database
                        If (AddLossTypeIndex > 0) Then
                            ' RefersToName is converted with CInteger into a number that
                            ' AddLossMgr maps to a position. A result of 0 skips this group's
                            ' category, name and cost-line nodes, though the master node may
                            ' already exist. The category text becomes a node keyed 'alt' plus
                            ' that text.
                            CategoryName = COMPDATA.AddLossMgr.GetAddLossCatText(COMPDATA.AddLossMgr.AddLossItem(AddLossTypeIndex).Category, 0)
                            AddLossCatNameKey = "alt" & CategoryName
                            If (FindTreeNodeByNameKey(TVW_Summary, AddLossCatNameKey) Is Nothing) Then
                                'add category node to the additional loss costs node
                                AddLossCatNode = AddNodeToTreeView(TVW_Summary, _
                                    "AddLossCosts", _
                                    AddLossCatNameKey, _
                                    CategoryName, _
                                    19, _
                                    Nothing)
                            End If


                            ' The entry's display name becomes the name node keyed category key
                            ' plus '-n' plus the name. Entries with the same display name in one
                            ' category share one node.
                            ParentNodeText = COMPDATA.AddLossMgr.AddLossItem(AddLossTypeIndex).GetDisplayName(2, True)
                            JunctionNodeNameKey = AddLossCatNameKey & "-n" & ParentNodeText

                            If (FindTreeNodeByNameKey(TVW_Summary, JunctionNodeNameKey) Is Nothing) Then
                                'add additional loss name node
                                AddLossNode = AddNodeToTreeView(TVW_Summary, _
                                    AddLossCatNameKey, _
                                    JunctionNodeNameKey, _
                                    ParentNodeText, _
                                    16, _
                                    Nothing)
                            End If

                            'add individual cost items
                            For Indx = 1 To PtrGroup.NumberOfCostItems
                                ' Loss lines always name the material, size and type, reading
                                ' '<type> (M, S, T) =' before the value. Unlike pipe and junction
                                ' lines, there is a space before the equals sign.
                                PtrCostItem = PtrGroup.CostItem(Indx)
                                'get the cost type
                                TempCostText = GetObjectiveCostTypeNameFromID(PtrCostItem.CostID, False)
                                TempCostText = TempCostText _
                                    & " (" & PtrCostItem.MaterialName _
                                    & ", " & PtrCostItem.MaterialSize _
                                    & ", " & PtrCostItem.MaterialType & ") ="

                                ' The value text follows the junction rules: a multiplier with its
                                ' cost table, or a per-item or per-unit price, then the optional
                                ' multiplier-table and time-table notes. Other cost types get
                                ' nothing added.
                                Select Case GetObjectiveCostTypeFromID(PtrCostItem.CostID)
                                    Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation, optobjCostTypeEnum.optobjCostTypeMaintenance
                                        If (PtrCostItem.TableUsage = CCostItem.tblusageEnum.tblusageJctCostTable) Then
                                            TempCostText = TempCostText _
                                                & "Multiplier: " & ToSTR(PtrCostItem.CostValue)
                                            TempCostText = TempCostText _
                                                & " (Cost table: " & PtrCostItem.SizeScaleTable & ")"
                                        Else
                                            CostPerFromID = GetCostPerFromID(PtrCostItem.CostID)
                                            If (CostPerFromID = costperEnum.costperItem) Then
                                                TempCostText = TempCostText _
                                                     & ToSTR(PtrCostItem.CostValue) & " per item"
                                            Else
                                                TempCostText = TempCostText _
                                                    & ToSTR(PtrCostItem.CostValue) & " per " & PtrCostItem.DependentUnits
                                            End If
                                            If (PtrCostItem.TableUsage = CCostItem.tblusageEnum.tblusageJctMultiplierTable _
                                                    And Not EmptyString(PtrCostItem.SizeScaleTable)) Then
                                                TempCostText = TempCostText & " (Multiplier table: " & PtrCostItem.SizeScaleTable & ")"
                                            End If
                                        End If
                                        If (Not EmptyString(PtrCostItem.TimeScaleTable)) Then
                                            TempCostText = TempCostText & " (Time table: " & PtrCostItem.TimeScaleTable & ")"
                                        End If
                                End Select

                                'ref count reduced by 1, setting to nothing deleted the object
                                PtrCostItem = Nothing


                                ' Loss line keys extend the name key, e.g. 'altK-nL-c1' for
                                ' category K and name L.
                                ChildNodeText = JunctionNodeNameKey & "-c" & ToSTR(Indx)
                                TempNode = AddNodeToTreeView(TVW_Summary, _
                                    JunctionNodeNameKey, _
                                    ChildNodeText, _
                                    TempCostText, _
                                    10, _
                                    Nothing)
                            Next Indx
                        End If
                    End If

                    'ref count reduced by 1, setting to nothing deleted the object
                    PtrGroup = Nothing

                Next Index
            End With


            ' The tree is shown again only after all three passes, and the cursor is reset with
            ' it.
            TVW_Summary.Visible = True

            System.Windows.Forms.Cursor.Current = Cursors.Default

            TempCostNode = Nothing

        End If

    End Sub
	
	''' <summary>
	''' Fills GRD_GlobalMultipliers from CostDB one row per cost class: row 1 pipe, row 2 junction,
	''' row 3 additional loss. Each value is GetGlobalMultiplierValue(member, 1). Under Option
	''' Strict Off it is converted to the cell text without an explicit cast.
	''' </summary>
	Private Sub LoadGlobalMultiplierTable()
		
		Dim Col As Integer
		Dim Row As Integer
		Dim GlobalMult As globalmultEnum
		
		' In EXE_Mode a failed cell write is skipped and the remaining cells are still filled.
		If EXE_Mode Then On Error Resume Next

        'fill global multiplier data
		With GRD_GlobalMultipliers
			'the pipe row
			Row = 1
			' Col restarts at 0 and goes up before each write, so each row starts in column 1 and
			' column 0 is never written.
			Col = 0
			' Each loop runs from the row's first enum member to a fixed bound (3, 6 and 10 for
			' the three rows), one column per step. A range from 1 to 3 would fill columns 1 to 3.
			For GlobalMult = globalmultEnum.globalmultPipeMaterial To 3
				Col = Col + 1
				.TextMatrix(Row, Col) = CostDB.GetGlobalMultiplierValue(GlobalMult, 1)
			Next GlobalMult
			
			'the jct row
			Row = 2
			Col = 0
			For GlobalMult = globalmultEnum.globalmultJctMaterial To 6
				Col = Col + 1
				.TextMatrix(Row, Col) = CostDB.GetGlobalMultiplierValue(GlobalMult, 1)
			Next GlobalMult
			
			'the addless row
			Row = 3
			Col = 0
			For GlobalMult = globalmultEnum.globalmultAddLossMaterial To 10
				Col = Col + 1
				.TextMatrix(Row, Col) = CostDB.GetGlobalMultiplierValue(GlobalMult, 1)
			Next GlobalMult
		End With
		
	End Sub
	
	
	''' <summary>
	''' TransferTreeViewToListBox copies TVW_Summary into LST_Summary. The AFTList entries are then
	''' joined in list order and put on the clipboard as text.
	''' </summary>
	Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click
		
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		Dim Summaryline As String
		
        TransferTreeViewToListBox(TVW_Summary, LST_Summary)

		With LST_Summary
			' An empty list returns before the clipboard is touched, so whatever it held stays
			' there.
			If .AFTList.Count = 0 Then Exit Sub 'nothing to copy
			
			' The first entry starts the string and the loop begins at 1, so CR LF goes only
			' between lines. Entries A, B and C give A, CR LF, B, CR LF, C, with no trailing
			' break.
			Summaryline = LST_Summary.AFTList(0).Name
			
			Dim Index As Integer
			For Index = 1 To CInt(.AFTList.Count - CShort(1))
				Summaryline = Summaryline & Chr(13) & Chr(10) & LST_Summary.AFTList(Index).Name
			Next Index
		End With
		
        ' Clearing before SetText removes any other clipboard formats, so only the summary text
        ' remains.
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(Summaryline)
		
		System.Windows.Forms.Cursor.Current = Cursors.Default
		
	End Sub
End Class
