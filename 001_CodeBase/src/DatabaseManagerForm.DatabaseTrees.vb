' Manages the database connection screen, with one tree of databases available to connect and one
' of databases already connected, plus a panel for copying or moving section items between a
' source and a target database. The available tree is built from parallel filename, description
' and source-type arrays for engineering, cost and energy-cost databases. The connected tree is
' built from DatabaseObj(1..NumDatabases). In both trees each node's Tag holds a 1-based array
' index as a string, and the click handlers parse it back to reach the entry. SwitchFlag is raised
' while lists are refilled in code so that selection handlers skip their side effects.
#Region " Imports "

Imports System.Data.OleDb
Imports System.xml
Imports System.Drawing.Printing

#End Region
Partial Friend Class DatabaseManagerForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Loads the available-database arrays and then builds the tree; FillAvailableTrees reads
	''' NumEngDBs, NumCostDBs and NumEnergyCostDBs, so it has to come last.
	''' </summary>
	Private Sub LoadAvailableDB()
		
		Dim eDBSourceType As CDatabaseObject.dbsourcetypeEnum
		
		' In EXE_Mode a failing loader is skipped and the remaining loads and the tree build still
		' run.
		If EXE_Mode Then On Error Resume Next
		
		eDBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal

		LoadAvailableEngDBs(eDBSourceType, NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType)

        ' Runs after the engineering load and receives the same engineering count and arrays.
        Call FindMaterialDBs(NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType)

		' When ShowFullCostInfo is off, this method leaves NumCostDBs and the cost arrays
		' untouched.
		If ShowFullCostInfo Then
			LoadAvailableCostDBs(NumCostDBs, CostDBFilename, CostDBType, CostDBDescription, CostDBEngLinkFilename, CostDBEngLinkDesc, CostDBSourceType)
		End If
		' The same variable is reused, so energy-cost databases are requested with the LocalUser
		' source type, while engineering ones were requested with Internal.
		eDBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
		LoadAvailableEnergyCostDBs(eDBSourceType, NumEnergyCostDBs, EnergyDBFilename, EnergyDBDescription, EnergyDBSourceType)
		'load trees with AvailableDBs
		FillAvailableTrees()
		
	End Sub
	
	''' <summary>
	''' Records whether the field just checked or unchecked in LST_ConnectedDB is connected in the
	''' database selected in the connected tree; this needs a selected tree node, because its Tag
	''' supplies the database index.
	''' </summary>
	Private Sub LST_ConnectedDB_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ConnectedDB.SelectedIndexChanged
		
		Dim FieldRef As Integer
		Dim lResult As Integer
		Dim lConnect As Integer
		Dim Index As Integer
		Dim DBIndex As Integer
		Dim DBKey As String
		Dim Db_Engineering As Integer
		
		' TVW_ConnectedDB_NodeClick sets SwitchFlag while it refills this list, so programmatic
		' selection changes do not alter field status.
		If SwitchFlag Then Exit Sub
		
		If LST_ConnectedDB.SelectedIndex >= 0 Then
			DBIndex = 0
			DBKey = TVW_ConnectedDB.SelectedNode.Tag
			' The Tag holds the DatabaseObj index as text, so "3" addresses DatabaseObj(3).
			DBIndex = CInteger(DBKey, False)
			FieldRef = LST_ConnectedDB.AFTListSelectedValue
			If LST_ConnectedDB.GetItemChecked(LST_ConnectedDB.SelectedIndex) Then
				lResult = DatabaseObj(DBIndex).SetTempField(FieldRef, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
				lConnect = 1
			Else
				lResult = DatabaseObj(DBIndex).SetTempField(FieldRef, CDatabaseObject.dbFieldStatusEnum.dbFieldNotConnected)
				lConnect = 0
			End If
			' When the change is accepted, the field is set NotConnected in the database of every
			' other root node. This runs for an uncheck as well as a check.
			If lResult <> 0 Then
				ReadPref(FieldRef) = True
				
				For Index = 0 To TVW_ConnectedDB.Nodes.Count - 1
					' The string Tag is converted implicitly to an Integer index here.
					Db_Engineering = TVW_ConnectedDB.Nodes.Item(Index).Tag
					If Db_Engineering <> DBIndex Then
						lResult = DatabaseObj(Db_Engineering).SetTempField(FieldRef, CDatabaseObject.dbFieldStatusEnum.dbFieldNotConnected)
					End If
				Next Index
				
			End If
			' Connecting a field in a cost-category database also connects the matching
			' engineering field in its parent database. The parent is found by DBParentDesc, and a
			' mapped field or parent index of 0 or less skips that step.
			If lConnect = 1 And (DatabaseObj(DBIndex).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryCost Or DatabaseObj(DBIndex).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData Or DatabaseObj(DBIndex).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCostData) Then
				FieldRef = DatabaseObj(DBIndex).GetEngFieldFromCost(FieldRef)
				If FieldRef > 0 Then
                    Db_Engineering = GetDBIndex(DatabaseObj(DBIndex).DBParentDesc)
					If Db_Engineering > 0 Then
						lResult = DatabaseObj(Db_Engineering).SetTempField(FieldRef, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
					End If
				End If
			End If
		End If
		
	End Sub
	
	Private Sub TAB_Databases_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Databases.SelectedIndexChanged
		
		DisableTabs(Me.TAB_Databases)
		
	End Sub
	
	''' <summary>
	''' A double-click on an available node does the same thing as pressing Add Connection.
	''' </summary>
	Private Sub TVW_AvailableDB_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TVW_AvailableDB.NodeMouseDoubleClick
        BTN_AddConnection_Click(BTN_AddConnection, New EventArgs())
	End Sub
	
    ''' <summary>
    ''' Shows the clicked node's file, sets the connection buttons for the available tree and
    ''' enables the expand buttons.
    ''' </summary>
    Private Sub TVW_AvailableDB_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_AvailableDB.NodeMouseClick
        If EXE_Mode Then On Error Resume Next
		Dim CurrentScenario As CScenario
		
		
		' A node tagged "KBaseKey" shows the current scenario's output file, or "None" when no
		' output file name is set. Any other node shows its Name, which holds the filename key
		' given to Nodes.Add.
		If eventArgs.Node.Tag = "KBaseKey" Then
			CurrentScenario = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber)
			Dim MyKBFile As String
			
			If EmptyString(CurrentScenario.KBaseOutputFileName) Then
				MyKBFile = "None"
			Else
				MyKBFile = CurrentScenario.KBaseOutputFileNameFullPath
			End If
			CurrentScenario = Nothing
			LBL_FileName.Text = TrimFileName(MyKBFile, 80)
		Else
			LBL_FileName.Text = TrimFileName(eventArgs.Node.Name, 80)
		End If
		
		Call EnableConnectionButtons(1)
		With eventArgs.Node
			' Expand Node is enabled only for a node that has children; Expand Tree and Collapse
			' Tree are always enabled.
			If .Nodes.Count = 0 Then
				BTN_ExpandTree_AvailableDB.Enabled = True
				BTN_ExpandNode_AvailableDB.Enabled = False
				BTN_CollapseTree_AvailableDB.Enabled = True
			Else
				BTN_ExpandTree_AvailableDB.Enabled = True
				BTN_ExpandNode_AvailableDB.Enabled = True
				BTN_CollapseTree_AvailableDB.Enabled = True
			End If
		End With
	End Sub
	
	''' <summary>
	''' Rebuilds the connected tree in three passes over DatabaseObj: engineering roots first, then
	''' cost nodes, then energy-cost roots. Cost nodes are added after the engineering pass because
	''' they are attached by their parent's filename key. InitTempFields runs on every database of
	''' these categories.
	''' </summary>
	Private Sub LoadConnectedDB()
		
		Dim Index As Integer
		Dim nd1 As System.Windows.Forms.TreeNode
		
		If EXE_Mode Then On Error Resume Next
		
		TVW_ConnectedDB.Nodes.Clear()
		TVW_ConnectedDB.ImageList = IML_Databases
		With LST_ConnectedDB
			' Each BindStart is followed by BindEnd with no items added in between.
			.BindStart()
			.BindEnd()
		End With
		With LST_CostDatabases
			.BindStart()
			.BindEnd()
		End With
		
		'Create treeview
		'Add master database nodes - these are the backbone nodes
		For Index = 1 To NumDatabases
			With DatabaseObj(Index)
				If .DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering Then
					Select Case .DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
							nd1 = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 0, 0)
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
							nd1 = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 2, 2)
						Case Else
							nd1 = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 1, 1)
					End Select
					' The handlers read this index back to reach DatabaseObj(Index).
					nd1.Tag = ToSTR(Index)
					.InitTempFields()
				End If
			End With
		Next Index
		
		'Add cost database nodes
		If ShowFullCostInfo Then
			For Index = 1 To NumDatabases
				With DatabaseObj(Index)
					If .DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryCost Or .DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData Or .DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCostData Then
						Select Case .DBSourceType
							Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
                                ' The engineering node whose key is DBParentFileName is passed as
                                ' the parent, so that node must already exist from the first pass.
                                nd1 = AddNodeToTreeView(Me.TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 3, Nothing)
							Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
								nd1 = AddNodeToTreeView(Me.TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 5, Nothing)
							Case Else
								nd1 = AddNodeToTreeView(Me.TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 4, Nothing)
						End Select
						nd1.Tag = ToSTR(Index)
						.InitTempFields()
						
						' The cost list item carries the DatabaseObj index as its value.
						LST_CostDatabases.AFTListAdd(.Description, Index)
						
					End If
				End With
			Next Index
		Else
			' Without full cost info, cost databases get no nodes, but their temp fields are still
			' initialised.
			For Index = 1 To NumDatabases
				With DatabaseObj(Index)
					If .DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryCost Or .DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData Or .DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCostData Then
						.InitTempFields()
					End If
				End With
			Next Index
		End If
		
		'Add energyCost database nodes
		For Index = 1 To NumDatabases
			With DatabaseObj(Index)
				If .DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost Then
					Select Case .DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
							nd1 = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 7, 7)
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
							nd1 = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 9, 9)
						Case Else
							nd1 = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 8, 8)
					End Select
					nd1.Tag = ToSTR(Index)
					.InitTempFields()
				End If
			End With
		Next Index
		
		' The cost list is left with nothing selected after being filled.
		LST_CostDatabases.SelectedIndex = -1
		nd1 = Nothing

	End Sub

	''' <summary>
	''' FocusType 1 means an available node has focus, so only Add is enabled. FocusType 2 means a
	''' connected node has focus, so only Disconnect is enabled. Any other value disables all three
	''' buttons. Types 1 and other also rebind LST_ConnectedDB with no items; type 2 leaves the list
	''' alone because TVW_ConnectedDB_NodeClick has just filled it.
	''' </summary>
	Public Sub EnableConnectionButtons(ByRef FocusType As Integer)

        If EXE_Mode Then On Error Resume Next

		If FocusType = 1 Then
			BTN_AddConnection.Enabled = True
			BTN_DisconnectDB.Enabled = False
			BTN_Content.Enabled = True
			LST_ConnectedDB.BindStart()
			LST_ConnectedDB.BindEnd()
		ElseIf FocusType = 2 Then 
			BTN_AddConnection.Enabled = False
			BTN_DisconnectDB.Enabled = True
			BTN_Content.Enabled = True
		Else
			BTN_AddConnection.Enabled = False
			BTN_DisconnectDB.Enabled = False
			BTN_Content.Enabled = False
			LST_ConnectedDB.BindStart()
			LST_ConnectedDB.BindEnd()
		End If

	End Sub

    ''' <summary>
    ''' Fills LST_ConnectedDB with the clicked database's sections and their selection. SwitchFlag
    ''' is held true throughout, so LST_ConnectedDB_SelectedIndexChanged ignores the changes made by
    ''' the fill.
    ''' </summary>
    Private Sub TVW_ConnectedDB_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_ConnectedDB.NodeMouseClick
        If EXE_Mode Then On Error Resume Next

		Dim DBIndex As Integer
		Dim DBKey As String
		
		SwitchFlag = True
		DBKey = eventArgs.Node.Tag
		DBIndex = CInteger(DBKey, False)
		With DatabaseObj(DBIndex)
			.FillDBSections_List(LST_ConnectedDB, -2, "", False)
			.SelectDBSections(LST_ConnectedDB)
		End With
		SwitchFlag = False
		
		Call EnableConnectionButtons(2)
		With eventArgs.Node
			If .Nodes.Count = 0 Then
				BTN_ExpandTree_ConnectedDB.Enabled = True
				BTN_ExpandNode_ConnectedDB.Enabled = False
				BTN_CollapseTree_ConnectedDB.Enabled = True
			Else
				BTN_ExpandTree_ConnectedDB.Enabled = True
				BTN_ExpandNode_ConnectedDB.Enabled = True
				BTN_CollapseTree_ConnectedDB.Enabled = True
			End If
		End With
	End Sub
	
	''' <summary>
	''' Builds the available tree from the parallel arrays. Engineering and energy-cost databases
	''' become root nodes keyed by filename, and cost databases are attached under a matching
	''' engineering node. Tags index different arrays depending on category, so a Tag of "2" may
	''' mean EngDB 2, CostDB 2 or EnergyDB 2.
	''' </summary>
	Public Sub FillAvailableTrees()
		Dim Index As Integer
		Dim I2 As Integer
		Dim nd1 As System.Windows.Forms.TreeNode
		Dim Matched As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		TVW_AvailableDB.Nodes.Clear()
		LBL_FileName.Text = ""
		TVW_AvailableDB.ImageList = IML_Databases
		
		For Index = 1 To NumEngDBs
			Select Case EngDBSourceType(Index)
				Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
					nd1 = TVW_AvailableDB.Nodes.Add(EngDBFilename(Index), EngDBDescription(Index), 0, 0)
				Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
					nd1 = TVW_AvailableDB.Nodes.Add(EngDBFilename(Index), EngDBDescription(Index), 2, 2)
				Case Else
					nd1 = TVW_AvailableDB.Nodes.Add(EngDBFilename(Index), EngDBDescription(Index), 1, 1)
			End Select
			nd1.Tag = ToSTR(Index)
		Next Index
		If ShowFullCostInfo Then
			For Index = 1 To NumCostDBs
				Matched = False
				' A cost database is first matched to an engineering database by
				' CostDBEngLinkFilename; the first filename match wins.
				For I2 = 1 To NumEngDBs
					If CostDBEngLinkFilename(Index) = EngDBFilename(I2) Then
						Matched = True
						Select Case CostDBSourceType(Index)
							Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
								nd1 = AddNodeToTreeView(Me.TVW_AvailableDB, EngDBFilename(I2), CostDBFilename(Index), CostDBDescription(Index), 3, Nothing)
							Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
								nd1 = AddNodeToTreeView(Me.TVW_AvailableDB, EngDBFilename(I2), CostDBFilename(Index), CostDBDescription(Index), 5, Nothing)
							Case Else
								nd1 = AddNodeToTreeView(Me.TVW_AvailableDB, EngDBFilename(I2), CostDBFilename(Index), CostDBDescription(Index), 4, Nothing)
						End Select
						nd1.Tag = ToSTR(Index)
						Exit For
					End If
				Next I2
				' When no filename matches, the match falls back to description. On success the
				' stored link filename is rewritten, so later passes match by filename. For
				' example, a cost entry whose link description equals EngDBDescription(1) is
				' placed under EngDBFilename(1), and CostDBEngLinkFilename becomes that filename.
				' A cost entry that matches neither way gets no node.
				If Not Matched Then
					For I2 = 1 To NumEngDBs
						If CostDBEngLinkDesc(Index) = EngDBDescription(I2) Then
							Matched = True
							Select Case CostDBSourceType(Index)
								Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
									nd1 = AddNodeToTreeView(Me.TVW_AvailableDB, EngDBFilename(I2), CostDBFilename(Index), CostDBDescription(Index), 3, Nothing)
								Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
									nd1 = AddNodeToTreeView(Me.TVW_AvailableDB, EngDBFilename(I2), CostDBFilename(Index), CostDBDescription(Index), 5, Nothing)
								Case Else
									nd1 = AddNodeToTreeView(Me.TVW_AvailableDB, EngDBFilename(I2), CostDBFilename(Index), CostDBDescription(Index), 4, Nothing)
							End Select
							nd1.Tag = ToSTR(Index)
							CostDBEngLinkFilename(Index) = EngDBFilename(I2)
							Exit For
						End If
					Next I2
				End If
			Next Index
		End If
		' Energy-cost nodes use image 9 for LocalUser and image 8 for every other source type;
		' there is no separate Internal case as in the connected tree.
		For Index = 1 To NumEnergyCostDBs
			Select Case EnergyDBSourceType(Index)
				Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
					nd1 = TVW_AvailableDB.Nodes.Add(EnergyDBFilename(Index), EnergyDBDescription(Index), 9, 9)
				Case Else
					nd1 = TVW_AvailableDB.Nodes.Add(EnergyDBFilename(Index), EnergyDBDescription(Index), 8, 8)
			End Select
			nd1.Tag = ToSTR(Index)
		Next Index
		
	End Sub
	
	''' <summary>
	''' Removes the entry by description, shifts later entries down one slot, clears the last slot
	''' and decrements the count. For example, with NumDatabases = 4 and entry 2 removed, 3 moves to
	''' 2, 4 moves to 3, slot 4 becomes Nothing and the count becomes 3. Node tags built earlier
	''' still hold the old positions.
	''' </summary>
	Public Sub RemoveDatabaseObject(ByRef Description As String)
		
		Dim DBIndex As Integer
		Dim Index As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		DBIndex = GetDBIndex(Description)
		If DBIndex > 0 Then
			For Index = DBIndex To NumDatabases - 1
				DatabaseObj(Index) = DatabaseObj(Index + 1)
			Next Index
			DatabaseObj(NumDatabases) = Nothing
			NumDatabases = NumDatabases - 1
		End If
		
	End Sub
	
	''' <summary>
	''' Returns a positive engineering index, a negative cost index, or 0 when not found. For
	''' example, cost entry 3 gives -3. Engineering databases are searched first, so a description
	''' shared by both kinds resolves to engineering. Energy-cost descriptions always give 0.
	''' </summary>
	Public Function GetAvailableIndex(ByRef Description As String) As Integer
		
		Dim DBIndex As Integer
		Dim Index As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		'First search Engineering Databases

		For Index = 1 To NumEngDBs
			If EngDBDescription(Index) = Description Then
				DBIndex = Index
				GetAvailableIndex = DBIndex
				Exit Function
			End If
		Next Index
		
		For Index = 1 To NumCostDBs
			If CostDBDescription(Index) = Description Then
				DBIndex = -Index
				GetAvailableIndex = DBIndex
				Exit Function
			End If
		Next Index
		
		DBIndex = 0
		GetAvailableIndex = DBIndex
		
	End Function
	
	''' <summary>
	''' CheckedChanged fires both when this option gains its check and when it loses it. This
	''' handler enables source selection, disables Copy and Move, clears the source info and focuses
	''' the select button only when SwitchFlag is clear.
	''' </summary>
	Private Sub OPT_SourceDBType_AvailableExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_AvailableExt.CheckedChanged
		
		BTN_SelectSourceDB.Enabled = False
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		BTN_SelectSourceDB.Enabled = True
		BTN_TransferItems_Copy.Enabled = False
		BTN_TransferItems_Move.Enabled = False
		ClearSourceDBInfo()
		If Not SwitchFlag Then
			With BTN_SelectSourceDB
				If .Enabled And .Visible Then .Focus()
			End With
		End If
		
		Call CheckAddEnable()
		Cursor.Current = System.Windows.Forms.Cursors.Default

		
	End Sub
	
	''' <summary>
	''' Only a saved, named model can be the source. If the model is unsaved or still "UNTITLED",
	''' the user is offered a save. Answering No, or still being untitled after the save dialog,
	''' switches back to the external-database option and stops. Otherwise the project file is
	''' loaded as the source with SourceDBNum = -2.
	''' </summary>
	Private Sub OPT_SourceDBType_CurrentModel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_CurrentModel.CheckedChanged
		
		Dim ResponseNum As Integer
		Dim PromptString As String
		Dim filecloseflag As Boolean

		BTN_SelectSourceDB.Enabled = False
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		ClearSourceDBInfo()
		
		If Not ModelSavedFlag Or ToUpperAFT(ProjectName) = "UNTITLED" Then
			PromptString = "The current model has changes that have not been saved."
			PromptString = PromptString & " Only saved model sections can be added. Do you want to save your model now?"
			ResponseNum = MsgBox(PromptString, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AFTAppName)
			
			If ResponseNum = MsgBoxResult.Yes Then
				SaveProjectDialog(filecloseflag)
			End If

			If ResponseNum = MsgBoxResult.No Or ToUpperAFT(ProjectName) = "UNTITLED" Then
				OPT_SourceDBType_AvailableExt.Checked = True
				Exit Sub
			End If
		End If
		
		LBL_SourceDBFileName.Text = ProjectPathName
		LBL_SourceDBTitle.Text = "Current " & AppName & " Model"
		SourceDBNum = -2
		LoadSourceDBInfo()
		'check to see if add button can be enabled
		Call CheckAddEnable()
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	''' <summary>
	''' Uses engineering entry 2 of the available arrays as the source, so it needs NumEngDBs of at
	''' least 2.
	''' </summary>
	Private Sub OPT_SourceDBType_LocalUDB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_LocalUDB.CheckedChanged
		
		'load local UDB into source DB listview
		BTN_SelectSourceDB.Enabled = False
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		ClearSourceDBInfo()
		LBL_SourceDBFileName.Text = EngDBFilename(2)
		LBL_SourceDBTitle.Text = EngDBDescription(2)
		SourceDBNum = 2
		LoadSourceDBInfo()
		CheckAddEnable()
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	''' <summary>
	''' Acts like the external-database option, but it focuses the select button without checking
	''' SwitchFlag.
	''' </summary>
	Private Sub OPT_SourceDBType_Other_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_Other.CheckedChanged

		BTN_SelectSourceDB.Enabled = False
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		BTN_SelectSourceDB.Enabled = True
		BTN_TransferItems_Copy.Enabled = False
		BTN_TransferItems_Move.Enabled = False
		ClearSourceDBInfo()
		With BTN_SelectSourceDB
			If .Enabled And .Visible Then .Focus()
		End With
		
		Call CheckAddEnable()
		Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' In the expand and collapse handlers, ExpandEntireTree applies to the whole tree (True
    ''' expands, False collapses), ExpandTreeView handles the node expand, and focus then returns to
    ''' the tree.
    ''' </summary>
    Private Sub BTN_ExpandTree_ConnectedDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandTree_ConnectedDB.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_ConnectedDB)
        With TVW_ConnectedDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    Private Sub BTN_ExpandTree_AvailableDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandTree_AvailableDB.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_AvailableDB)
        With TVW_AvailableDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    Private Sub BTN_ExpandNode_AvailableDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode_AvailableDB.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_AvailableDB)
        With TVW_AvailableDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    Private Sub BTN_ExpandNode_ConnectedDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ExpandNode_ConnectedDB.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_ConnectedDB)
        With TVW_ConnectedDB
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub BTN_CollapseTree_AvailableDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CollapseTree_AvailableDB.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_AvailableDB)
        With TVW_AvailableDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    Private Sub BTN_CollapseTree_ConnectedDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CollapseTree_ConnectedDB.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_ConnectedDB)
        With TVW_ConnectedDB
            If .Enabled And .Visible Then .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Opens the contents viewer for the selected available node when Add is enabled, otherwise for
    ''' the selected connected node. The node text is looked up only in the available arrays, so a
    ''' description that does not match there, or any energy-cost database, returns without showing
    ''' anything. A result of -2 selects CostDBFilename(2).
    ''' </summary>
    Private Sub BTN_Content_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Content.Click
        If EXE_Mode Then On Error Resume Next
        Dim dbid As Integer
        Dim descrip As String = ""
        If BTN_AddConnection.Enabled And (Not TVW_AvailableDB.SelectedNode Is Nothing) Then
            descrip = TVW_AvailableDB.SelectedNode.Text
        ElseIf Not TVW_ConnectedDB.SelectedNode Is Nothing Then
            descrip = TVW_ConnectedDB.SelectedNode.Text
        End If
        If descrip = "" Then
            MsgBox("No database selected.", MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim filename As String
        Dim f As New ShowDBForm
        dbid = GetAvailableIndex(descrip)
        If dbid = 0 Then
            f.Dispose()
            Exit Sub
        ElseIf dbid > 0 Then
            filename = EngDBFilename(dbid)
        Else
            filename = CostDBFilename(Math.Abs(dbid))
        End If
        With f
            .ShowPredefinedFile(Me, filename, descrip)
        End With
        f.ShowDialog(Me)
        f.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The All, Invert and None buttons pass -1, 1 and 0 to ListSelect. Only the source-side
    ''' buttons re-run CheckAddEnable afterwards.
    ''' </summary>
    Private Sub BTN_SelSource_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelSource_All.Click
        ListSelect(-1, LST_SourceDBItems, True)
        CheckAddEnable()
    End Sub

    Private Sub BTN_SelSource_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelSource_Invert.Click
        ListSelect(1, LST_SourceDBItems, True)
        CheckAddEnable()
    End Sub

    Private Sub BTN_SelSource_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelSource_None.Click
        ListSelect(0, LST_SourceDBItems, True)
        CheckAddEnable()
    End Sub

    Private Sub BTN_SelTarget_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelTarget_All.Click
        ListSelect(-1, LST_TargetDBItems, True)
    End Sub

    Private Sub BTN_SelTarget_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelTarget_Invert.Click
        ListSelect(1, LST_TargetDBItems, True)
    End Sub

    Private Sub BTN_SelTarget_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelTarget_None.Click
        ListSelect(0, LST_TargetDBItems, True)
    End Sub

    ''' <summary>
    ''' Copies the chosen items of the selected source section into the target file. Source and
    ''' target file names are compared case-insensitively so a database is never copied onto itself.
    ''' </summary>
    Private Sub BTN_TransferItems_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransferItems_Copy.Click
        If EXE_Mode Then On Error Resume Next

        Dim TargetFileName As String
        Dim DBSectionNum As Integer

        TargetFileName = LBL_TargetDBFileName.Text
        DBSectionNum = CMB_SourceSection.AFTListSelectedValue

        If CommonStrings.ToUpperAFT(LBL_SourceDBFileName.Text) = ToUpperAFT(LBL_TargetDBFileName.Text) Then
            MsgBox("The source and target databases are the same.", MsgBoxStyle.Exclamation, AFTAppName)
        Else
            ChangeDBSectionItems(dbmChangeMode.dbmCopyItems, TargetFileName, DBSectionNum)
            CheckAddEnable()
            DataChangedFlag = True
        End If
    End Sub

    ''' <summary>
    ''' A move is a copy followed by erasing the moved items from the source.
    ''' </summary>
    Private Sub BTN_TransferItems_Move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransferItems_Move.Click
        If EXE_Mode Then On Error Resume Next

        Dim TargetFileName As String
        Dim DBSectionNum As Integer
        Dim Index As Integer

        TargetFileName = LBL_TargetDBFileName.Text
        DBSectionNum = CMB_SourceSection.AFTListSelectedValue

        If ToUpperAFT(LBL_SourceDBFileName.Text) = ToUpperAFT(LBL_TargetDBFileName.Text) Then
            MsgBox("The source and target databases are the same.", MsgBoxStyle.Exclamation, AFTAppName)
        Else
            ' Err is cleared first so that, under Resume Next, Err.Number reflects only the copy;
            ' a failed copy skips the erase and leaves the source intact.
            Err.Clear()
            ChangeDBSectionItems(dbmChangeMode.dbmCopyItems, TargetFileName, DBSectionNum)
            If Err.Number <> 0 Then Exit Sub
            ChangeDBSectionItems(dbmChangeMode.dbmEraseMovedItems, LBL_SourceDBFileName.Text, DBSectionNum)
            'repopulate source section list
            SwitchFlag = True
            ' The source section combo is refilled under SwitchFlag because the erase may have
            ' emptied a section.
            With TempSourceDBObj
                .FillDBSections_Combo(CMB_SourceSection, -1, "", True)
            End With
            CMB_SourceSection.SelectedIndex = -1
            SwitchFlag = False
            ' The same section is reselected if it still exists, otherwise the first section,
            ' otherwise the items list is rebound with no items. For example, if section 7 is no
            ' longer listed, AFTListGetIndex returns a negative value and index 0 is chosen.
            Index = CMB_SourceSection.AFTListGetIndex(DBSectionNum)
            If Index >= 0 Then
                CMB_SourceSection.SelectedIndex = Index
            ElseIf CMB_SourceSection.AFTList.Count > 0 Then 
                CMB_SourceSection.SelectedIndex = 0
            Else
                'repopulate source section items list
                LST_SourceDBItems.BindStart()
                LST_SourceDBItems.BindEnd()
            End If
            CheckAddEnable()
            DataChangedFlag = True
        End If
    End Sub


End Class
