' Lets a user edit the cost database's pipe material cost items and scale tables through grids and
' a list view, then write those edits back into CostDB. Grid edits only set flags such as
' MaterialGridChanged and ScaleTableGridChanged. UpdatePipeMaterialCosts and UpdateScaleTable
' later rebuild the active material group or the active scale table from the grid contents.
' ActiveMaterialRefersTo and ActiveScaleTable choose what gets rewritten, and zero or empty means
' nothing is rewritten. CostDBSaved is cleared on every change and checked on close, which offers
' to save.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CostDatabaseForm
	Inherits System.Windows.Forms.Form

#Region "Methods and Variables for Modified State and Cost Database File"
#End Region

#Region "Methods and Variables for Cost Data"
	
	Private Sub GRD_MaterialCosts_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MaterialCosts.ComboCloseUp
        'This event procedure occurs before the Edit event procedure so any operations such as defaulting cost per type
        'for a newly selected cost type need to be done here. The problem is there is some code that will not handle this
        'correctly.
		
		Dim EditValue As String
		Dim eIndex As Integer
		Dim CostType As GlobalMod.optobjCostTypeEnum
		Dim CostPer As optimization.costperEnum
		
		With GRD_MaterialCosts
			' If the picked combo text equals what the cell already holds, nothing changes, so the
			' grid is not marked modified and no defaults are applied.
			If .EditText = .get_TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
			'Save the text selected for the combo box
			
			EditValue = .EditText
			' Later rows in this method read the cell back with get_TextMatrix, so it must hold
			' the new value before they run.
			.set_TextMatrix(eventArgs.Row, eventArgs.Col, .EditText)
			
			' In the material grid each column is one cost item. Row 2 holds the cost type name, 7
			' the rate, 8 the cost-per text, 9 the value units, 10 the per units, 12 the size
			' scale table and 13 the INDI entry; these rows are the ones UpdatePipeMaterialCosts
			' reads.
			Select Case eventArgs.Row
				'Set default cost per if one is not bing selected for the cost type (ie, if the cost per grid cell is empty)
				Case 2
					' Row 2 is the cost type. The cost-per is only replaced when the current one
					' is not valid for a pipe with the new type, so a compatible choice the user
					' already made is kept.
					CostType = optimization.GetObjectiveCostTypeFromName(.get_TextMatrix(2, eventArgs.Col), True)
					CostPer = optimization.GetCostPerFromText(.get_TextMatrix(8, eventArgs.Col))
					Select Case CostType
						' For material and installation costs the default is a per-length cost,
						' and the per-units and size-table rows become "NA". Row 13 is set to "NA"
						' for these types even when the cost-per was already valid.
						Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
							If Not optimization.IsValidObjCost(objtypesEnum.objtypePipe, CostPer, CostType, 0) Then
								.set_TextMatrix(8, eventArgs.Col, optimization.GetCostPerText(costperEnum.costperLength))
								If Not IsUnitsInFamily(0, .get_TextMatrix(9, eventArgs.Col)) Then .set_TextMatrix(9, eventArgs.Col, ParameterData.PreferredUnits(0))
								.set_TextMatrix(10, eventArgs.Col, "NA")
								.set_TextMatrix(12, eventArgs.Col, "NA")
							End If
							.set_TextMatrix(13, eventArgs.Col, "NA")
						' For maintenance the default is a time-per-length cost, so both unit rows
						' are checked against their families. A row 13 that was "NA" from an
						' earlier material or installation choice is reopened as "(None)".
						Case optobjCostTypeEnum.optobjCostTypeMaintenance
							If Not optimization.IsValidObjCost(objtypesEnum.objtypePipe, CostPer, CostType, 0) Then
								.set_TextMatrix(8, eventArgs.Col, optimization.GetCostPerText(costperEnum.CostperTimeperLength))
								If Not IsUnitsInFamily(35, .get_TextMatrix(9, eventArgs.Col)) Then .set_TextMatrix(9, eventArgs.Col, ParameterData.PreferredUnits(35))
								If Not IsUnitsInFamily(0, .get_TextMatrix(10, eventArgs.Col)) Then .set_TextMatrix(10, eventArgs.Col, ParameterData.PreferredUnits(0))
								If .get_TextMatrix(13, eventArgs.Col) = "NA" Then .set_TextMatrix(13, eventArgs.Col, "(None)")
							End If
					End Select
					
				' Row 8 is the cost-per. UnitTypeForCost maps its text to a unit family index.
				' When it returns -1 the value units do not apply and show "NA". Otherwise units
				' already in the family are kept and anything else is replaced by the preferred
				' units.
				Case 8
					'Add default unit depending upon cost type
					eIndex = UnitTypeForCost(.get_TextMatrix(8, eventArgs.Col))
					If eIndex = - 1 Then
						.set_TextMatrix(9, eventArgs.Col, "NA")
					ElseIf Not IsUnitsInFamily(eIndex, .get_TextMatrix(9, eventArgs.Col)) Then 
						.set_TextMatrix(9, eventArgs.Col, ParameterData.PreferredUnits(eIndex))
					End If
			End Select
		End With
		
		' The grid is only flagged here. The cost database is rewritten later by
		' UpdatePipeMaterialCosts, which clears MaterialGridChanged again.
		CostDBSaved = False
		MaterialGridChanged = True
		SetGridCellColors(GRD_MaterialCosts, eventArgs.Col)
		SetPipeMaterialComboBoxIndices()
		
	End Sub
	
	''' <summary>
	''' Fills the scale table list from CostDB, which numbers its tables from 1. Each item's Text
	''' and Name are the table name, Tag holds the table type, and the two sub items show the type
	''' and format text. The list is then sorted by name.
	''' </summary>
	Private Sub LoadScaleTables()
		
		Dim TableNum As Integer
		Dim LVWItem As System.Windows.Forms.ListViewItem
		
		Try
	        'INITIALIZE LIST VIEW
			With LVW_ScaleTables
				.Items.Clear()
	            For TableNum = 1 To CostDB.NumberOfScaleTables
	                'Add information for each paremeter
	                LVWItem = New System.Windows.Forms.ListViewItem
	                With LVWItem
	                    .Text = CostDB.GetScaleTableName(TableNum)
	                    .Name = CostDB.GetScaleTableName(TableNum)
	                    .Tag = CostDB.GetScaleTableType(TableNum)
	                    .SubItems.Add(CostDB.TableTypeText(CostDB.GetScaleTableType(TableNum)))
	                    .SubItems.Add(CostDB.TableFormatText(CostDB.GetScaleTableFormat(TableNum)))
	                End With
	                .Items.Add(LVWItem)
	            Next TableNum
				
	            .Columns(0).Width = 250
	            .Columns(1).Width = 80
	            .Columns(2).Width = 80
	            .Sort()
	            
	        End With
		Catch ex As Exception
		End Try
		
	End Sub
	
	Private Sub ReadDBEnergyCosts_DEAD(ByRef FileNum As Integer)
	End Sub
	
	
	Private Sub UpdateScaleTable()
		
		Dim RawDataSet As CRawDataSet
		Dim TableNum As Integer
		Dim TableName As String
		Dim TableType As GlobalMod.scaletableEnum
		Dim xval As Single
		Dim yval As Single
		Dim YLayer As Integer
		Dim LastYLayer As Integer
		Dim Yindex As Integer
		Dim Index As Integer
		Dim DataIndex As Integer
		Dim NewIndex As Integer
		Dim TableFormat As optimization.tableUsageEnum

        If EXE_Mode Then On Error Resume Next

        ' Zero means no table is selected, so there is nothing to write back.
        If ActiveScaleTable = 0 Then Exit Sub
		
		'Get the number of columns used
		RawDataSet = New CRawDataSet
		' Finds the number of Y columns. It scans from the rightmost grid column down to column 2
		' for any numeric cell, and YLayer becomes that column minus 1, because column 1 holds X.
		' Example: the first numeric cell found is in column 4, so YLayer = 3 and columns 2 to 4
		' are stored. If no column past 2 has numbers, YLayer stays 1.
		YLayer = 1
		With GRD_ScaleTable
			For LastYLayer = .Cols - 1 To 2 Step -1
				For Index = 1 To .Rows - 1
					If IsNumeric(.get_TextMatrix(Index, LastYLayer)) Then
						YLayer = LastYLayer - 1
						Exit For
					End If
				Next Index
				If YLayer > 1 Then Exit For
			Next LastYLayer
		End With
		
		With RawDataSet
			.ClearAllXYData()
			' The data set is sized to YLayer groups before any points are added, and the Y values
			' are stored as decimal multipliers.
			.ResetNumYGroups(YLayer)
			.XUnits = CMB_ScaleTableUnits.Text
			.YUnits(1) = "Decimal"
		End With
		
		'Step thru spreadsheet and store data in CostDB scale table
		With GRD_ScaleTable
            For Index = 1 To .Rows - 1
                ' Rows with an empty X cell are skipped entirely. An empty Y cell in a kept row is
                ' stored as the special flag value instead of zero.
                If Len(.get_TextMatrix(Index, 1)) > 0 Then
                    xval = CSingle(.get_TextMatrix(Index, 1), False, False)
                    For Yindex = 2 To YLayer + 1
                        If Len(.get_TextMatrix(Index, Yindex)) = 0 Then
                            yval = GetSpecialOutputFlags(3, False)
                        Else
                            yval = CSingle(.get_TextMatrix(Index, Yindex), False, False)
                        End If
                        ' The first Y column adds the base point and returns its index. The points
                        ' for the other Y groups in the same row are added against that index, so
                        ' all groups share the row's X.
                        If Yindex = 2 Then
                            DataIndex = RawDataSet.AddXYData(xval, yval, 1, -2, False)
                        Else
                            NewIndex = RawDataSet.AddXYData(xval, yval, Yindex - 1, DataIndex, False)
                        End If
                    Next Yindex
                End If
            Next Index
        End With
		
		TableName = CostDB.GetScaleTableName(ActiveScaleTable)
		TableType = CostDB.GetScaleTableType(ActiveScaleTable)
		TableFormat = CostDB.GetScaleTableFormat(ActiveScaleTable)
		' Passing the active table's own name, type and format makes AddUpdateScaleTable replace
		' that table's data rather than create a new entry.
		TableNum = CostDB.AddUpdateScaleTable("", TableName, TableType, TableFormat, RawDataSet)
		If TableNum <> ActiveScaleTable Then
			'GetScaleTableIndex will increment the index if the table already exists.
		End If
		
		CostDBSaved = False
		' Clearing the flag stops callers that check ScaleTableGridChanged from writing the same
		' grid again.
		ScaleTableGridChanged = False
		
	End Sub
	
	''' <summary>
	''' Rebuilds the cost items of the active material group from the material grid. The group is
	''' emptied first, and then every column that belongs to the group is validated and added again,
	''' so deleted or edited columns leave no stale items behind.
	''' </summary>
	Private Sub UpdatePipeMaterialCosts()

        Dim FileLine As String
        Dim Res As String
        Dim result As Boolean
        Dim CostType As GlobalMod.optobjCostTypeEnum
        Dim CostPer As optimization.costperEnum
        Dim CostPerRate As Single
        Dim ValueUnits As String
        Dim PerUnits As String
        Dim TimeScaleTable As String
        Dim SizeScaleTable As String
        Dim CMPT As String
        Dim MATL As String
        Dim SIZE As String
        Dim TYP As String
        Dim INDI As String
        Dim CostItemNum As Integer
        Dim AddResult As Integer
        Dim Column As Integer
        Dim ID As Integer
        Dim IsDollarMat As Integer
        Dim CostTypeVal As String
        Dim SpareVal As Integer
        Dim Flg As Integer

		If Len(ActiveMaterialRefersTo) = 0 Then Exit Sub
		
		' Material, size and type are always passed as "None" here, and the per-units default is
		' overwritten for each column.
		PerUnits = "None"
		MATL = "None"
		SIZE = "None"
		TYP = "None"
		SpareVal = 0
		
		CostItemNum = CostDB.FindCostGroupIndex(ActiveMaterialRefersTo, objtypesEnum.objtypeBoth)
		If CostItemNum > 0 Then
			Call CostDB.RemoveAllCostItemsFromGroup(CostItemNum)
		End If
		
		'The grid is updated when a cost item is selected from GRD_MaterialCosts_ComboCloseUp
		With GRD_MaterialCosts
            For Column = 1 To .Cols - 1
                ' Column data that contains "-id" carries the group index between the first
                ' character and "-id". Example: "#12-id" gives Flg = 4 and Mid(FileLine, 2, 2) =
                ' "12". Columns without it get ID 0 and are treated as new items of this group.
                ' Columns tagged with another group's index are skipped.
                FileLine = .get_ColData(Column)
                Flg = InStr(FileLine, "-id")
                ID = 0
                If Flg > 0 Then ID = CInteger(Mid(FileLine, 2, Flg - 2), False)
                If ID = 0 Or ID = CostItemNum Then
                    ' Any failed check below clears result. The column is then reported as invalid
                    ' (-999) instead of being added.
                    result = True
                    If Len(.get_TextMatrix(1, Column)) = 0 Then
                        CMPT = ""
                    Else
                        CMPT = Trim(.get_TextMatrix(1, Column))
                    End If
                    CostType = optimization.GetObjectiveCostTypeFromName(.get_TextMatrix(2, Column), True)
                    If CostType = 0 Then result = False
                    If IsNumeric(.get_TextMatrix(7, Column)) Then
                        CostPerRate = CSingle(.get_TextMatrix(7, Column), False, False)
                    Else
                        result = False
                    End If
                    CostPer = optimization.GetCostPerFromText(.get_TextMatrix(8, Column))
                    If CostPer = 0 Then result = False
                    ValueUnits = Trim(.get_TextMatrix(9, Column))
                    If Len(ValueUnits) = 0 Then result = False
                    PerUnits = Trim(.get_TextMatrix(10, Column))
                    If Len(PerUnits) = 0 Then result = False
                    ' The time scale table comes from the monetary unit combo, so every column
                    ' added in this pass uses the same value.
                    TimeScaleTable = Trim(CMB_MonetaryUnit.Text())
                    SizeScaleTable = Trim(.get_TextMatrix(12, Column))
                    ' The grid shows blank, "(None)" or "NA" for no table, but the database uses
                    ' "None". BTN_DeleteScaleTable_Click relies on the same convention when it
                    ' resets references.
                    If SizeScaleTable = "" Or SizeScaleTable = "(None)" Or SizeScaleTable = "NA" Then SizeScaleTable = "None"
                    INDI = Trim(.get_TextMatrix(13, Column))
                    If INDI = "" Or INDI = "(None)" Or INDI = "NA" Then INDI = "None"
                    If result Then
                        ' Builds the numeric cost code by concatenating "10", the cost type and
                        ' cost-per as two-digit numbers, and "01". Example: cost type 3 and
                        ' cost-per 2 give "10030201", which CInt turns into 10030201.
                        CostTypeVal = "10"
                        CostTypeVal = CostTypeVal & Format(CInt(CostType), "0#")
                        CostTypeVal = CostTypeVal & Format(CInt(CostPer), "0#")
                        CostTypeVal = CostTypeVal & "01"
                        IsDollarMat = CInt(CostTypeVal)
                        AddResult = CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, 2, ActiveMaterialRefersTo, CMPT, IsDollarMat, MATL, SIZE, TYP, TimeScaleTable, ValueUnits, PerUnits, SpareVal, CostPerRate, SizeScaleTable, INDI)
                    Else
                        AddResult = -999
                    End If
                    ' Each failed column gets its own message naming the cause, with -999 meaning
                    ' the local validation failed. The loop then goes on with the next column.
                    If AddResult <> 0 Then
                        Select Case AddResult
                            Case -1
                                Res = "it was a duplicate cost item."
                            Case -2
                                Res = "the material, size or type designation was invalid."
                            Case -999
                                Res = "the data for the cost item was either invalid or incomplete."
                            Case Else
                                Res = "of an unknown error adding cost item."
                        End Select
                        Res = "A cost item for the previous material was not added because " & Res
                        Res = Res & vbCrLf & vbCrLf & "Please reselect the previous material and reenter the data as needed."
                        MsgBox(Res, MsgBoxStyle.Exclamation, AFTAppName)
                    End If
                End If
            Next Column
        End With
		
        CostDBSaved = False
		MaterialGridChanged = False
	End Sub
	
	Private Sub BTN_AddScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddScaleTable.Click
		
		Dim ScaleTableForm As ScaleTableForm
		Dim RawDataSet As CRawDataSet
		Dim TableNum As Integer
		Dim TableName As String
		Dim TableType As GlobalMod.scaletableEnum
		Dim TempLVW As System.Windows.Forms.ListViewItem
		Dim NewInputOK As Boolean
		Dim TableFormat As optimization.tableUsageEnum
		
		If CostDB Is Nothing Then Exit Sub 
		
		' Pending edits in the grid belong to the table that is still active, so they are saved
		' before a new table becomes active.
		If ScaleTableGridChanged Then UpdateScaleTable()
		
        'Retrieve new scale table description and update table
		Do 
			ScaleTableForm = New ScaleTableForm
			ScaleTableForm.ShowDialog(Me)
			If ScaleTableForm.DialogResult <> System.Windows.Forms.DialogResult.OK Then ScaleTableForm.Dispose() : GoTo ExitSub
			
			TableName = Trim(ScaleTableForm.TXT_Name.Text)
			TableType = CType(GetOption(ScaleTableForm.FRM_TableType, -1), GlobalMod.scaletableEnum)
			TableFormat = CType(GetOption(ScaleTableForm.FRM_TableFormat, -1), optimization.tableUsageEnum)
			ScaleTableForm.Dispose()
			
			'Verify name
			If Len(TableName) > 0 Then TableNum = CostDB.GetScaleTableIndex("", TableName)
			
			' The empty-name test comes first because TableNum is only refreshed for non-empty
			' names and could still hold a value from an earlier pass.
			If Len(TableName) = 0 Then
				MsgBox("You did not enter a name for the table. Please enter a name.", MsgBoxStyle.Exclamation, AFTAppName)
				NewInputOK = False
			ElseIf EmptyString(TableName) Then 
				MsgBox("Invalid name. Please enter a different name.", MsgBoxStyle.Exclamation, AFTAppName)
				NewInputOK = False
			ElseIf TableNum > 0 Then 
				MsgBox("That name already exists. Please enter a different name.", MsgBoxStyle.Exclamation, AFTAppName)
				NewInputOK = False
			Else
				NewInputOK = True
			End If
			
		Loop Until NewInputOK
		
		' The new table is stored with an empty data set; its values are entered afterwards in the
		' grid.
		RawDataSet = New CRawDataSet
		TableNum = CostDB.AddUpdateScaleTable("", TableName, TableType, TableFormat, RawDataSet)
		
        'Add table to list view
        With LVW_ScaleTables
            LVW_ScaleTables.SelectedItems.Clear()
            TempLVW = New System.Windows.Forms.ListViewItem
            With TempLVW
                .Text = TableName
                .Tag = TableType
                .SubItems.Add(CostDB.TableTypeText(TableType))
                .SubItems.Add(CostDB.TableFormatText(TableFormat))
                .Selected = True
            End With
            .Items.Add(TempLVW)
            TempLVW = Nothing
        End With
        ' Selects the new item and calls the list's click handler directly so the grid loads the
        ' new table at once.
        Call LVW_ScaleTables_Click(LVW_ScaleTables, New System.EventArgs())
        LVW_ScaleTables.Focus()
        ' Marks the grid as pending so the next update writes the table back from the grid.
        ScaleTableGridChanged = True
ExitSub: 
	End Sub
	
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		
		Dim MsgText As String
        Dim Msg As Short

        ' Offers to save only when there are unsaved changes and the file is not read-only. If the
        ' save does not set CostDBSaved, the form stays open so nothing is lost.
        If Not CostDBSaved And Not LBL_ReadOnly.Visible Then
            MsgText = "The Cost database has been modified. Do you want to save it?"
            Msg = MsgBox(MsgText, MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, AFTAppName)
            If Msg = MsgBoxResult.Cancel Then Exit Sub
            If Msg = MsgBoxResult.Yes Then
                Call BTN_Save_Click(BTN_Save, New System.EventArgs())
                If CostDBSaved = False Then Exit Sub
            End If
        ElseIf LBL_ReadOnly.Visible = True Then
            MsgBox("Any changes made to the read-only file will be discarded.", MsgBoxStyle.Exclamation, AFTAppName)
        End If

        ' The form is closing, so indexes are rebuilt and the material, junction, additional-loss
        ' and scale table data are cleared before Close.
        Call RebuildIndexes()
        ' Output windows are cleared only when DataChangedFlag is set.
        If DataChangedFlag Then Call ClearOutputWindows(False, True, False, False, True)

        ClearPipeMatsAndTree()
        ClearCustJctsAndTree()
        ClearAddLossAndTree()
        ClearScaleTableInfo()
        Close()
    End Sub
	
	Private Sub BTN_DeleteAddLossCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteAddLossCost.Click

        If EXE_Mode Then On Error Resume Next
        ' Setting the changed flag makes the additional-loss costs get rewritten from the grid.
        ' Moving to row 0 drops the selection of the removed columns.
        DeleteCostItems(GRD_AddLossCosts)
        AddLossGridChanged = True
        With GRD_AddLossCosts
            .Row = 0 : .RowSel = .Row
        End With
	End Sub
	
	Private Sub BTN_DeleteJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteJctCost.Click

        If EXE_Mode Then On Error Resume Next
        ' Same pattern as the additional-loss delete: flag the junction grid for rewriting and
        ' reset the selection to row 0.
        DeleteCostItems(GRD_JctCosts)
        JctGridChanged = True
        With GRD_JctCosts
            .Row = 0 : .RowSel = .Row
        End With
	End Sub
	
	Private Sub BTN_DeleteMaterialCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteMaterialCost.Click

        If EXE_Mode Then On Error Resume Next
        ' The delete button is disabled because no column is selected after the deletion. Setting
        ' MaterialGridChanged makes UpdatePipeMaterialCosts rebuild the group without the deleted
        ' columns.
        Call DeleteCostItems(GRD_MaterialCosts)
        BTN_DeleteMaterialCost.Enabled = False
        MaterialGridChanged = True
        With GRD_MaterialCosts
            .Row = 0 : .RowSel = .Row
        End With
	End Sub
	
	Private Sub BTN_DeleteScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteScaleTable.Click
        Dim Button As Integer
        Dim Listitem As System.Windows.Forms.ListViewItem
        Dim MsgText As String
        Dim i As Integer
        Dim TableName As String
		
		If EXE_Mode Then On Error Resume Next
		' Only a single selected table can be deleted. When the table is in use the prompt warns
		' about it, and both prompts default to No.
		If (LVW_ScaleTables.SelectedItems.Count <> 1) Then Exit Sub
		
		TableName = LVW_ScaleTables.SelectedItems(0).Text
		If CostDB.TableIsUsed(TableName) Then
			MsgText = "Table '" & TableName & "' is currently used as a scale table for some junctions or materials."
            MsgText = MsgText & " Delete table?"
            Button = MsgBox(MsgText, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
		Else
			MsgText = "Delete '" & TableName & "' table?"
            Button = MsgBox(MsgText, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, AFTAppName)
		End If
		
        If Button <> MsgBoxResult.Yes Then Exit Sub
        Call CostDB.DeleteScaleTable("", TableName)
        LVW_ScaleTables.Items.Remove(LVW_ScaleTables.SelectedItems(0))
        'Reset any costs which used the deleted table
        For i = 1 To CostDB.NumberOfCostItems
            If CostDB.CostItem(i).SizeScaleTable = TableName Then
                CostDB.CostItem(i).SizeScaleTable = "None"
            End If
            If CostDB.CostItem(i).TimeScaleTable = TableName Then
                CostDB.CostItem(i).TimeScaleTable = "None"
            End If
        Next i

        ' Clearing ActiveScaleTable stops UpdateScaleTable from writing the grid back into the
        ' deleted table. The grid is then reset, or the first remaining table is selected.
        ActiveScaleTable = 0
        If LVW_ScaleTables.Items.Count = 0 Then
            SetupScaleTable()
        Else
            With LVW_ScaleTables
                Listitem = .Items(0)
                Listitem.Selected = True
                Listitem = Nothing
            End With
        End If

        ' The grids show "(None)" where the database stores "None", so cells naming the deleted
        ' table get the display form.
        Call ReplaceTextInGrid(GRD_MaterialCosts, TableName, "(None)")
        Call ReplaceTextInGrid(GRD_JctCosts, TableName, "(None)")
        Call ReplaceTextInGrid(GRD_AddLossCosts, TableName, "(None)")
		
	End Sub
	
	Private Sub BTN_EditTableGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditTableGrid.Click
        'Show pop-up menu with copy, paste and clear options
		
		mEditGrid.Show(Sender, 0, CType(Sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		mEditGrid.Hide()
		Select Case e.ClickedItem.Name
			Case mPaste.Name
                Call SpecWindowPasteMultipliers(GRD_ScaleTable)
            Case mClear.Name
                ' Clear blanks only grid columns 1 and 2, from row 1 to the last row.
                GRD_ScaleTable.Cell(CellPropertySettings.flexcpText, 1, 1, GRD_ScaleTable.Rows - 1, 2) = ""
            Case mImport.Name
                Call SpecWindowImportMultipliers(GRD_ScaleTable, 0)
            Case mCopy.Name
                Call SpecWindowCopyMultipliers(GRD_ScaleTable, False, False)
                ' After copying, the cursor moves back to the top-left cell.
                GRD_ScaleTable.Col = 0 : GRD_ScaleTable.Row = 0
        End Select
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
	
	Private Sub BTN_NoneGlobal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NoneGlobal.Click
        Call SetGlobalMultipliersToUnity(True)
    End Sub
	
	Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        Dim DiameterForm As DiameterForm
        Dim result As Boolean
        Dim Res As String
        Dim id As Single
        Dim Button As System.Windows.Forms.DialogResult

        ' A nominal diameter can only go into column 1, which holds the X values of the scale
        ' table.
        If GRD_ScaleTable.Col <> 1 Then
            Res = "The cursor must be in the diameter column in order to insert a diameter."
            MsgBox(Res, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        ElseIf NumberOfPipeMaterials = 0 Then 
			Res = "There are no materials in the pipe material database from which to choose. Cannot select a nominal diameter."
			MsgBox(Res, MsgBoxStyle.Information, AFTAppName)
			Exit Sub
		End If

        DiameterForm = New DiameterForm

        'Force to steel-ANSI
        Call DiameterForm.LoadUserMats()
        With DiameterForm
            ' The diameter dialog opens on "Steel - ANSI" when that material exists. Otherwise it
            ' opens on the first material listed.
            Call DiameterForm.LoadUserMats()
            result = Change_ComboBox_ListIndex(.CMB_Material, "Steel - ANSI", False, False, False)
            If Not result And .CMB_Material.AFTList.Count > 0 Then .CMB_Material.SelectedIndex = 0
            Call .ShowDiameter()
            Button = .ShowDialog()
            If Button = System.Windows.Forms.DialogResult.OK Then
                ' When the units match, the dialog's text is copied unchanged. Otherwise the value
                ' is converted to feet and then into the table's units before it is formatted.
                If CMB_ScaleTableUnits.Text = .CMB_InnerDiameterUnits.Text Then
                    GRD_ScaleTable.Text = .TXT_InnerDiameter.Text
                Else
                    id = Convert_From_Feet(CMB_ScaleTableUnits.Text) * Convert_To_Feet(.CMB_InnerDiameterUnits.Text) * CSingle(.TXT_InnerDiameter.Text, False, False)
                    GRD_ScaleTable.Text = FormatStandard(id, True)
                End If
            End If
        End With
        DiameterForm = Nothing
    End Sub
#End Region
End Class
