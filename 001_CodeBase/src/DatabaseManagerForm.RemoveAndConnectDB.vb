' Lets the user remove databases from the available lists, connect a new database, and edit
' per-cost-database multipliers and scale-table flags. Available databases sit in three sets of
' parallel arrays (engineering, cost, energy), indexed from 1 with their own counts. Removal
' compacts those arrays, and connecting appends a CDatabaseObject to COMPDATA.DatabaseObj and adds
' a node whose Tag holds that object's index. The multiplier grid and the two checkboxes always
' show the database at ActiveCostDBIndex. When the cost list selection changes, their values are
' written back to that database before the index moves on. DataChangedFlag is set whenever
' something needs saving.
Partial Friend Class DatabaseManagerForm
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

	' Event Procedures

	Private Sub RemoveAvailableDB()
		Dim TempFilename As String
		Dim iNode As Integer
		Dim TempNode As System.Windows.Forms.TreeNode
		Dim iMsgReturn As Integer
		Dim TempDescription As String
		Dim i As Integer
		Dim EngDBIndex As Integer
		Dim CostDBIndex As Integer
		Dim EnergyDBIndex As Integer
		Dim MsgText As String

		' When EXE_Mode is on, any runtime error below is skipped and execution goes on with the
		' next statement; otherwise errors surface normally.
		If EXE_Mode Then On Error Resume Next


		' If user does not have a database node selected get out
		If TVW_AvailableDB.SelectedNode Is Nothing Then
			MsgBox("No database selected.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, AFTAppName)
			Exit Sub
		End If

		'figure out which database type is selected
		TempDescription = TVW_AvailableDB.SelectedNode.Text

		'check whether this is the internal Kbase database
		If TempDescription = "Kbase Cost Information" Then
			' The internal Kbase cost database is recognised only by its displayed text, so
			' renaming that node's text would let it past this check.
			MsgText = "You cannot remove the internal Kbase cost database."
			MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
			Exit Sub
		End If

		' Locate database to be removed.
		EngDBIndex = 0
		' Zero means not found, because every description search below starts at index 1.
		CostDBIndex = 0
		EnergyDBIndex = 0
		For i = 1 To NumEngDBs
			If EngDBDescription(i) = TempDescription Then
				EngDBIndex = i
				Exit For
			End If
		Next i
		' The cost arrays are searched only when no engineering description matched, so a
		' description shared by two kinds resolves to engineering, and within one kind the first
		' match wins.
		If EngDBIndex = 0 Then
			For i = 1 To NumCostDBs
				If CostDBDescription(i) = TempDescription Then
					CostDBIndex = i
					Exit For
				End If
			Next i
		End If
		If EngDBIndex = 0 And CostDBIndex = 0 Then
			For i = 1 To NumEnergyCostDBs
				If EnergyDBDescription(i) = TempDescription Then
					EnergyDBIndex = i
					Exit For
				End If
			Next i
		End If
		' A description found in none of the arrays ends the removal silently, with no message.
		If EngDBIndex = 0 And CostDBIndex = 0 And EnergyDBIndex = 0 Then Exit Sub ' This error really should not be possible

		' Engineering databases are blocked for network, internal and local-user sources, while
		' cost and energy databases are blocked only when they come from the network library.
		If EngDBIndex > 0 Then
			If EngDBSourceType(EngDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then
				MsgText = "You cannot remove an external database listed in the network shared Database.lib file."
				MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
				Exit Sub
			ElseIf EngDBSourceType(EngDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal Or EngDBSourceType(EngDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
				MsgText = "You cannot remove an internal database."
				MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
				Exit Sub
			End If
		ElseIf CostDBIndex > 0 Then
			If CostDBSourceType(CostDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then
				MsgText = "You cannot remove an external database listed in the network shared Database.lib file."
				MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
				Exit Sub
			End If
		ElseIf EnergyDBIndex > 0 Then
			If EnergyDBSourceType(EnergyDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then
				MsgText = "You cannot remove an external database listed in the network shared Database.lib file."
				MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
				Exit Sub
			End If
		End If

		'show message to make sure the user wants to do this
		MsgText = "Are you sure you want to remove the following database?" + vbNewLine + vbNewLine + TempDescription
		iMsgReturn = MsgBox(MsgText, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
		' Only an explicit No cancels; any other result goes on to remove.
		If iMsgReturn = MsgBoxResult.No Then Exit Sub

		With TVW_AvailableDB
			' Each pass takes the first remaining child, so the loop ends once the selected node
			' has no children. A child whose Tag holds a positive cost index is cut from the cost
			' arrays by shifting later slots down one. Sibling tags above it are then decremented
			' so they still point at their own data. For example, children tagged 2, 3 and 5
			' become, after slot 2 goes, tags 2 and 4 for the former 3 and 5.
			Do While TVW_AvailableDB.SelectedNode.Nodes.Count
				TempNode = TVW_AvailableDB.SelectedNode.Nodes(0)
				TempFilename = TempNode.Text

				iNode = CInt(TempNode.Tag)
				If iNode > 0 Then
					For i = iNode To NumCostDBs - 1
						CostDBFilename(i) = CostDBFilename(i + 1)
						CostDBType(i) = CostDBType(i + 1)
						CostDBDescription(i) = CostDBDescription(i + 1)
						CostDBEngLinkFilename(i) = CostDBEngLinkFilename(i + 1)
						CostDBEngLinkDesc(i) = CostDBEngLinkDesc(i + 1)
						CostDBSourceType(i) = CostDBSourceType(i + 1)
					Next i
					NumCostDBs = NumCostDBs - 1
					' After the shift the top slot duplicates the one below it, so shrinking each
					' array to the new count drops that duplicate while keeping indices 0 to
					' NumCostDBs.
					ReDim Preserve CostDBFilename(NumCostDBs)
					ReDim Preserve CostDBType(NumCostDBs)
					ReDim Preserve CostDBDescription(NumCostDBs)
					ReDim Preserve CostDBEngLinkFilename(NumCostDBs)
					ReDim Preserve CostDBEngLinkDesc(NumCostDBs)
					ReDim Preserve CostDBSourceType(NumCostDBs)
					For Each ChildNode As System.Windows.Forms.TreeNode In TVW_AvailableDB.SelectedNode.Nodes
						If CInt(ChildNode.Tag) > iNode Then ChildNode.Tag = CStr(CInt(ChildNode.Tag) - 1)
					Next ChildNode
				End If

				' The child is passed its node text, not a filename read from the cost arrays, and
				' the node is detached only after that call.
				Call RemoveDatabaseObject(TempFilename)
				TempNode.Remove()
			Loop
		End With

		' The selected database itself is now cut from whichever array set held it, using the same
		' shift-down, decrement and shrink steps as for the children.
		If EngDBIndex > 0 Then
			For i = EngDBIndex To NumEngDBs - 1
				EngDBFilename(i) = EngDBFilename(i + 1)
				EngDBDescription(i) = EngDBDescription(i + 1)
				EngDBSourceType(i) = EngDBSourceType(i + 1)
			Next i
			NumEngDBs = NumEngDBs - 1
			ReDim Preserve EngDBFilename(NumEngDBs)
			ReDim Preserve EngDBDescription(NumEngDBs)
			ReDim Preserve EngDBSourceType(NumEngDBs)
		End If

		If CostDBIndex > 0 Then
			For i = CostDBIndex To NumCostDBs - 1
				CostDBFilename(i) = CostDBFilename(i + 1)
				CostDBType(i) = CostDBType(i + 1)
				CostDBDescription(i) = CostDBDescription(i + 1)
				CostDBEngLinkFilename(i) = CostDBEngLinkFilename(i + 1)
				CostDBEngLinkDesc(i) = CostDBEngLinkDesc(i + 1)
				CostDBSourceType(i) = CostDBSourceType(i + 1)
			Next i
			NumCostDBs = NumCostDBs - 1
			ReDim Preserve CostDBFilename(NumCostDBs)
			ReDim Preserve CostDBType(NumCostDBs)
			ReDim Preserve CostDBDescription(NumCostDBs)
			ReDim Preserve CostDBEngLinkFilename(NumCostDBs)
			ReDim Preserve CostDBEngLinkDesc(NumCostDBs)
			ReDim Preserve CostDBSourceType(NumCostDBs)
		End If

		If EnergyDBIndex > 0 Then
			For i = EnergyDBIndex To NumEnergyCostDBs - 1
				EnergyDBFilename(i) = EnergyDBFilename(i + 1)
				EnergyDBDescription(i) = EnergyDBDescription(i + 1)
				EnergyDBSourceType(i) = EnergyDBSourceType(i + 1)
			Next i
			NumEnergyCostDBs = NumEnergyCostDBs - 1
			ReDim Preserve EnergyDBFilename(NumEnergyCostDBs)
			ReDim Preserve EnergyDBDescription(NumEnergyCostDBs)
			ReDim Preserve EnergyDBSourceType(NumEnergyCostDBs)
		End If

		' The parent is passed its description, while each child above was passed its node text.
		Call RemoveDatabaseObject(TempDescription)

		' The trees are refilled only after every array has been compacted, and the connection
		' buttons are then reset with 0.
		Call FillAvailableTrees()
		Call LoadConnectedDB()
		AvailableChanged = True
		Call EnableConnectionButtons(0)
	End Sub

	''' <summary>
	''' Searches the list for the item whose Value equals the given index and removes only the first
	''' match; if nothing matches, the list is unchanged. Exit For matters because RemoveAt shifts
	''' the later items and shrinks the count that the loop bound was taken from.
	''' </summary>
	Private Sub RemoveCostDBInfoItem(ByRef DBIndex As Integer)
		Dim i As Integer
		Dim lNumListItems As Integer

		If EXE_Mode Then On Error Resume Next


		With LST_CostDatabases
			lNumListItems = .AFTList.Count
			For i = 0 To lNumListItems - 1
				If LST_CostDatabases.AFTList(i).Value = DBIndex Then
					.AFTList.RemoveAt(i)
					Exit For
				End If
			Next i
		End With
	End Sub

	''' <summary>
	''' Copies the two checkbox states into the database's scale-table flags, setting
	''' DataChangedFlag only for a flag whose value actually differs; an index of zero or less is
	''' ignored.
	''' </summary>
	Private Sub SaveScaleTableFlags(ByRef LocalCostDBIndex As Integer)
		Dim TempDB As CDatabaseObject

		If EXE_Mode Then On Error Resume Next


		If LocalCostDBIndex <= 0 Then Exit Sub

		With COMPDATA.DatabaseObj(LocalCostDBIndex)
			If .ScaleTableFlag(scaletableEnum.scaletablePower) <> CHK_ScaleTableFlags_PumpPower.CheckState Then
				.ScaleTableFlag(scaletableEnum.scaletablePower) = CHK_ScaleTableFlags_PumpPower.CheckState
				DataChangedFlag = True
			End If
			If .ScaleTableFlag(scaletableEnum.scaletableCv) <> CHK_ScaleTableFlags_ControlValveCv.CheckState Then
				.ScaleTableFlag(scaletableEnum.scaletableCv) = CHK_ScaleTableFlags_ControlValveCv.CheckState
				DataChangedFlag = True
			End If
		End With
	End Sub

	''' <summary>
	''' Writes grid rows 1 to 3 into the database's user cost multipliers. Each row is read from
	''' column 1 rightward, with k advancing one enum member per column until it passes 3, 6 and 10
	''' respectively. How many columns each row supplies therefore depends on the value of its
	''' starting enum member. Each Do body runs at least once.
	''' </summary>
	Private Sub SaveUserCostMultipliers(ByRef LocalCostDBIndex As Integer)
		Dim i As Integer
		Dim j As Integer
		Dim k As globalmultEnum

		If EXE_Mode Then On Error Resume Next


		If Not ShowFullCostInfo() Then Exit Sub
		If LocalCostDBIndex = 0 Then Exit Sub

		' i is not reset before the first row because a local Integer starts at 0.
		j = 1
		k = globalmultEnum.globalmultPipeMaterial
		With GRD_GlobalMultipliers
			Do
				i = i + 1
				COMPDATA.DatabaseObj(LocalCostDBIndex).UserCostMultiplier(k) = CSng(.TextMatrix(j, i))
				k = k + 1
			Loop Until k > 3
		End With

		j = 2
		i = 0
		k = globalmultEnum.globalmultJctMaterial
		With GRD_GlobalMultipliers
			Do
				i = i + 1
				COMPDATA.DatabaseObj(LocalCostDBIndex).UserCostMultiplier(k) = CSng(.TextMatrix(j, i))
				k = k + 1
			Loop Until k > 6
		End With

		j = 3
		i = 0
		k = globalmultEnum.globalmultAddLossMaterial
		With GRD_GlobalMultipliers
			Do
				i = i + 1
				COMPDATA.DatabaseObj(LocalCostDBIndex).UserCostMultiplier(k) = CSng(.TextMatrix(j, i))
				k = k + 1
			Loop Until k > 10
		End With


	End Sub

	''' <summary>
	''' Appends a new database object to COMPDATA at index NumDatabases and lets it parse the info
	''' string. A node is then added by category: engineering and energy nodes go at the top level,
	''' keyed by filename, while cost-type nodes go under their parent's filename. The image index
	''' follows the source type: file 0/3/7, internal 2/5/9, and any other source 1/4/8. Every Tag
	''' stores the new COMPDATA index as text.
	''' </summary>
	Private Sub SetNewConnectedDB(ByRef DBInfoString As String, ByRef DBFilename As String)
		Dim i As Integer
		Dim iTemp As Integer
		Dim TempNode As System.Windows.Forms.TreeNode

		COMPDATA.NumDatabases = COMPDATA.NumDatabases + 1
		ReDim Preserve COMPDATA.DatabaseObj(COMPDATA.NumDatabases)
		COMPDATA.DatabaseObj(COMPDATA.NumDatabases) = New CDatabaseObject
		COMPDATA.DatabaseObj(COMPDATA.NumDatabases).ParseDBInfo(DBInfoString, DBFilename)

		' Add the new information to the tree view
		With COMPDATA.DatabaseObj(COMPDATA.NumDatabases)
			Select Case .DBCategory
				Case CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
					' Add a parent-type node to the tree view.
					Select Case .DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeFile
							TempNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 0, 0)
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
							TempNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 2, 2)
						Case Else
							TempNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 1, 1)
					End Select

					TempNode.Tag = ToSTR(COMPDATA.NumDatabases)

					' Initialize fields that are no longer retrieved from the database.
					.InitTempFields()

					' select node (for pipe material)
					TempNode.TreeView.SelectedNode = TempNode

					' Fill TmpField with the active database indices.
					For iTemp = 1 To 23
						Select Case iTemp
							Case 1, 2, 3, 16, 19, 20
								If COMPDATA.DatabaseObj(COMPDATA.NumDatabases).DBField(iTemp) > -1 Then
									i = COMPDATA.DatabaseObj(COMPDATA.NumDatabases).SetTempField(iTemp, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
								End If
							Case Else
								' skip these fields.
						End Select
					Next iTemp

				Case CDatabaseObject.dbcategoryEnum.dbcategoryCost, CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData, CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCostData
					' Add a child node to the tree view.
					Select Case .DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeFile
							' The cost node is placed under the node keyed by the database's
							' parent filename.
							TempNode = AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 3, Nothing)

						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
							TempNode = AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 5, Nothing)

						Case Else
							TempNode = AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 4, Nothing)
					End Select

					TempNode.Tag = ToSTR(COMPDATA.NumDatabases)

					' Initialize fields that are no longer retrieved from the database.
					.InitTempFields()

					' Expand the parent
					TVW_ConnectedDB.Nodes(TempNode.Parent.Index).Expand()
					' select node (for pipe material)
					TempNode.TreeView.SelectedNode = TempNode

					' Fill TmpField with the active database indices.
					For iTemp = 11 To 23
						Select Case iTemp
							Case 11, 12, 13, 14
								If COMPDATA.DatabaseObj(COMPDATA.NumDatabases).DBField(iTemp) > -1 Then
									i = COMPDATA.DatabaseObj(COMPDATA.NumDatabases).SetTempField(iTemp, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
								End If
							Case Else
								' skip these fields.
						End Select
					Next iTemp

					' Add the child to the cost database list.
					Call LST_CostDatabases.AFTListAdd(COMPDATA.DatabaseObj(COMPDATA.NumDatabases).Description, COMPDATA.NumDatabases)

				Case CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost
					' Add a energy-type node to the tree view.
					Select Case .DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeFile
							TempNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 7, 7)
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
							TempNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 9, 9)
						Case Else
							TempNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 8, 8)
					End Select

					TempNode.Tag = ToSTR(COMPDATA.NumDatabases)

					' Initialize fields that are no longer retrieved from the database.
					.InitTempFields()

					' select node
					TempNode.TreeView.SelectedNode = TempNode

					' Fill TmpField with the active database indices.
					For iTemp = 1 To 23
						Select Case iTemp
							Case 15
								If COMPDATA.DatabaseObj(COMPDATA.NumDatabases).DBField(iTemp) > -1 Then
									i = COMPDATA.DatabaseObj(COMPDATA.NumDatabases).SetTempField(iTemp, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
								End If
							Case Else
								' skip these fields.
						End Select
					Next iTemp

			End Select
		End With

		With TVW_ConnectedDB
			' Focus is requested only when the tree is both enabled and visible.
			If .Enabled And .Visible = True Then
				.Focus()
			End If
		End With
		' The node-click handler is run as though the new node had been left-clicked once.
		Call TVW_ConnectedDB_NodeClick(TVW_ConnectedDB, New System.Windows.Forms.TreeNodeMouseClickEventArgs(TempNode, System.Windows.Forms.MouseButtons.Left, 1, 0, 0))


		DataChangedFlag = True
	End Sub

	Private Sub BTN_AddRemove_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddRemove.Click
		' The add-cost item is dropped from the menu when full cost information is hidden, and the
		' menu then opens just below the button.
		If Not ShowFullCostInfo() Then cmEditAvailableList.Items.Remove(mAddCostDatabase)
		cmEditAvailableList.Show(CType(Sender, System.Windows.Forms.Control), 0, CType(Sender, System.Windows.Forms.Button).Height)
	End Sub

	Private Sub BTN_UserCostUnity_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UserCostUnity.Click
		' Only the grid cells change here; the values reach a database object when the cost list
		' selection next changes.
		Call SetUserCostMultipliersToUnity()
		DataChangedFlag = True
	End Sub

	Private Sub DatabaseManagerForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Integer division by &H10000 moves the Keys modifier bits down, so Shift, Control and Alt
		' become 1, 2 and 4.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000

		' Ctrl+K is matched only when Control is the sole modifier and is swallowed; F1 opens help
		' through the help button's handler.
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
			' do nothing since flag is not longer used.

		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
			Call BTN_Help_Click(BTN_Help, New System.EventArgs())

		End If


	End Sub

	''' <summary>
	''' Only marks the data as changed; the grid value is copied into the database when the
	''' selection next changes.
	''' </summary>
	Private Sub GRD_GlobalMultipliers_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GlobalMultipliers.AfterEdit
		' force a save the next time around.
		DataChangedFlag = True
	End Sub

	Private Sub GRD_GlobalMultipliers_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GlobalMultipliers.BeforeEdit

		With GRD_GlobalMultipliers
			' A cell showing NA is locked even inside the data area, and row 0 and column 0 hold
			' labels.
			If .TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
				eventArgs.Cancel = True
			ElseIf eventArgs.Col = 0 Or eventArgs.Row = 0 Then
				' prevent editing row and column labels
				eventArgs.Cancel = True
			End If
		End With
	End Sub

	''' <summary>
	''' A blank entry is rejected in any column, while non-numeric or non-positive values are
	''' rejected only in columns 1 to 4. For example, "abc" gives the real-number message, "0" gives
	''' the greater-than-zero message, and "1.5" is accepted. A rejection shows the message and
	''' cancels the edit.
	''' </summary>
	Private Sub GRD_GlobalMultipliers_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_GlobalMultipliers.ValidateEdit
		Dim ErrString As String
		Dim NonNumeric As Boolean
		Dim OutOfRange As Boolean
		Dim Temp As Single

		ErrString = "Error validating data."

		With GRD_GlobalMultipliers
			' A blank entry is treated as non-numeric.
			If Len(.EditText) = 0 Then
				NonNumeric = True

			Else
				Select Case eventArgs.Col
					Case 1, 2, 3, 4
						If Not IsNumeric(.EditText) Then
							NonNumeric = True
						Else
							Temp = CSingle(.EditText, False, False)
							If Temp <= 0 Then OutOfRange = True
						End If
				End Select
			End If
		End With

		If NonNumeric Or OutOfRange Then
			If NonNumeric Then
				ErrString = "Only real numbers allowed in this field."
			ElseIf OutOfRange Then
				ErrString = "Value must be greater than zero."
			End If
			MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
			eventArgs.Cancel = True
		End If

	End Sub

	''' <summary>
	''' Nothing happens while full cost information is hidden or no item is selected.
	''' </summary>
	Private Sub LST_CostDatabases_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_CostDatabases.SelectedIndexChanged

		If EXE_Mode Then On Error Resume Next

		If Not ShowFullCostInfo() Then Exit Sub
		If LST_CostDatabases.SelectedIndex = -1 Then Exit Sub

		' Save the user cost multipliers to the last database selected.
		If ActiveCostDBIndex > 0 Then
			Call SaveUserCostMultipliers(ActiveCostDBIndex)
			Call SaveScaleTableFlags(ActiveCostDBIndex)
		End If

		' Enable the Cost DB Info fields
		Call EnableCostDBInfoFields(True)

		' Get the ID of the newly selected Cost DB.
		ActiveCostDBIndex = LST_CostDatabases.AFTListSelectedValue()
		Call LoadUserCostMultipliers(ActiveCostDBIndex)

		' The checkboxes are loaded straight from the newly active database's flags, the reverse
		' of SaveScaleTableFlags.
		With COMPDATA.DatabaseObj(ActiveCostDBIndex)
			CHK_ScaleTableFlags_PumpPower.CheckState = .ScaleTableFlag(scaletableEnum.scaletablePower)
			CHK_ScaleTableFlags_ControlValveCv.CheckState = .ScaleTableFlag(scaletableEnum.scaletableCv)
		End With

	End Sub

	Private Sub PIC_ButtonAddRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonAddRemove.Click
		' A click on the picture is forwarded to the add/remove button handler, so the menu opens
		' below that button.
		Call BTN_AddRemove_Click(BTN_AddRemove, New System.EventArgs())
	End Sub

	Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
		Call BTN_SameAsParent_Click(BTN_SameAsParent, New System.EventArgs())
	End Sub

	' Procedures
	Private Sub SetupGridsAndTables()
		Dim i As Integer
		Dim j As Integer


		' When full cost information is hidden, neither the grid layout nor ActiveCostDBIndex is
		' touched.
		If Not ShowFullCostInfo() Then Exit Sub

		' Rows 1 to 3 are pipe materials, junctions and fittings/losses, in the order
		' SaveUserCostMultipliers reads them; columns 1 to 3 are material, installation and
		' maintenance multipliers.
		With GRD_GlobalMultipliers
			.Cols = 4
			.Rows = 4

			.FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
			.ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
			For i = 1 To .Cols - 1
				.FixedAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
				.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
			Next i

			.TextMatrix(0, 0) = "Cost Items"
			.TextMatrix(1, 0) = "Pipe Materials"
			.TextMatrix(2, 0) = "Junctions"
			.TextMatrix(3, 0) = "Fittings/Losses"

			.TextMatrix(0, 1) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) + vbNewLine + "Multiplier"
			.TextMatrix(0, 2) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) + vbNewLine + "Multiplier"
			.TextMatrix(0, 3) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) + vbNewLine + "Multiplier"
		End With
		Call SizeGridGeneric(GRD_GlobalMultipliers, 10, 0, False, False)

		' The index is reset so that the next cost list selection has no previous database to save
		' into.
		ActiveCostDBIndex = 0
	End Sub
	''' <summary>
	''' Sets every data cell to "1" but leaves NA cells alone; starting both loops at 1 skips the
	''' label row and column. DataChangedFlag is not set here, so the caller has to set it.
	''' </summary>
	Private Function SetUserCostMultipliersToUnity(Optional ByRef ChangeDBSaveFlag As Boolean = True)
		Dim i As Integer
		Dim j As Integer

		With GRD_GlobalMultipliers
			For j = 1 To .Rows - 1
				For i = 1 To .Cols - 1
					If .TextMatrix(j, i) <> "NA" Then
						.TextMatrix(j, i) = "1"
					End If
				Next i
			Next j
		End With
	End Function

	Private Sub BTN_SameAsParent_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
	End Sub
End Class
