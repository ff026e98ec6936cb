' Drives the selection buttons, mouse tracking, group menus and size/cost option menus of the
' sizing cost assignments grid. Row selection is held in GridSelectionArray, indexed by grid row
' from row 3 down, because rows 0 to 2 are treated as header rows. Each selection change repaints
' the affected rows through SetGridRowBorders and SetGridRowColors, then refreshes the count label
' and button states. The Edit Grouping menu takes its texts and enabled states from
' ActiveSizeCostObjType and the workspace group counts, and fills its drop-downs from WkspGroups
' filtered by the matching group type. Choosing New Group runs AddNewGroup and then rebuilds the
' grid with SetupSizeCostGrid, while SetupCostOptionButtons places the move buttons against the
' grid's column positions.
Imports C1.Win.C1FlexGrid.Classic

Partial Public Class SizingCostAssignmentsUC
    Inherits UserControl

#Region "Variables"

#End Region

#Region "Create Pipe Common Size Group"

    ''' <summary>
    ''' Once SetUpGroupManagerForm has run, the form's DialogResult is read. Anything other than OK
    ''' leaves the grid untouched. On OK, custom size group links are reset and the grid is rebuilt
    ''' for the active object type, so the new grouping shows.
    ''' </summary>
    Private Sub BTN_CreateCSG_Click(sender As Object, e As EventArgs)

        Dim GroupManageForm As New GroupManagerForm

        ' The test uses the sum, so a group can still be made when only one kind exists: 0 pipes
        ' and 2 junctions gives 2, which passes.
        If MaxPipeIndex + MaxJctIndex = 0 Then
            MsgBox("There are no pipes or junctions for a group.", MsgBoxStyle.Exclamation, AFTAppName)
        Else
            GroupManageForm.SetUpGroupManagerForm(True, CGroup.grouptypeEnum.grouptypeCommonSize)
            If GroupManageForm.DialogResult <> DialogResult.OK Then Exit Sub

            ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

            SetupSizeCostGrid(ActiveSizeCostObjType)

        End If

    End Sub

#End Region

#Region "Selection Button Events"

    ''' <summary>
    ''' Every data row from row 3 to the last row is marked selected and repainted on its own, so
    ''' its borders and colors match the new state. The count label and buttons are updated once
    ''' after the loop. A grid with 10 rows selects rows 3 to 9, which is 7 rows.
    ''' </summary>
    Private Sub BTN_Select_All_Click(sender As Object, e As EventArgs) Handles BTN_Select_All.Click

        Dim i As Integer
        Dim LoopStartRow As Integer = 3

        With GRD_SizeCostAssignments
            For i = LoopStartRow To .Rows - 1
                GridSelectionArray(i) = True
                SetGridRowBorders(ActiveSizeCostObjType, i)
                SetGridRowColors(ActiveSizeCostObjType, i)
            Next i
            UpdateSelectionCount()
            SetButtonsSelected()
        End With

    End Sub

    ''' <summary>
    ''' Repositions the place buttons whenever the grid's layout changes. Nothing runs in the
    ''' designer, so only the running control reacts.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles GRD_SizeCostAssignments.Layout

        If Me.DesignMode Then Return

        ShowHidePlaceButtons()

    End Sub

    ''' <summary>
    ''' Lets other code in the project reposition the place buttons and then repaint the whole
    ''' control.
    ''' </summary>
    Friend Sub ControlRefresh()
        ShowHidePlaceButtons()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The right button stores header cell geometry and the click point in shared fields. The left
    ''' button records where a row range starts. MouseCol and MouseRow come from MouseEnterCell, not
    ''' from e, so they hold the cell the pointer last entered.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_MouseDown(sender As Object, e As MouseEventArgs) Handles GRD_SizeCostAssignments.MouseDown

        Dim GroupNameLineNum As Integer
        Dim ButtonsBottom As Integer
        Dim SizeRow As Integer

        ' The size header cell sits in row 2 for pipes and in row 1 for every other object type,
        ' so the geometry below is read from whichever row applies.
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            SizeRow = 2
        Else
            SizeRow = 1
        End If

        With GRD_SizeCostAssignments     'if the right mouse button is clicked, show the context menu
            If e.Button = Windows.Forms.MouseButtons.Right Then

                PipeGroupingLeft = CType(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 1, grdcolIndidual), Integer)
                GroupNameLineNum = CType(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpTop, SizeRow, grdcolSizeObjNotExist), Integer)
                ButtonsBottom = CType(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpHeight, SizeRow, grdcolSizeObjNotExist), Integer)
                ' HeaderBottom is the bottom edge of that header cell, its top plus its height: a
                ' top of 40 and a height of 25 gives 65.
                HeaderBottom = GroupNameLineNum + ButtonsBottom
                SizeOptionsLeft = CType(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, SizeRow, grdcolSizeObjNotExist), Integer)

                ' These flags mark a right-click state, and clearing LeftMouseIsDown stops it
                ' being read as a left drag.
                RightMouseButton = True
                LeftMouseIsDown = False
                MouseX = e.X
                MouseY = e.Y

            ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                RightMouseButton = False
                ' A left click in the object type column records the current row as the start of a
                ' range. Anywhere else, -1 marks that no range has started.
                If MouseCol = grdcolObjType Then
                    MouseRowRangeStart = MouseRow
                Else
                    MouseRowRangeStart = -1
                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Keeps MouseCol and MouseRow in step with the cell under the pointer, since MouseDown depends
    ''' on them instead of doing its own hit test.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SizeCostAssignments.MouseEnterCell

        MouseCol = e.Col
        MouseRow = e.Row

    End Sub

    Private Sub GRD_SizeCostAssignments_MouseUp(sender As Object, e As MouseEventArgs) Handles GRD_SizeCostAssignments.MouseUp

        Dim SizeRow As Integer = 3

        With GRD_SizeCostAssignments

        End With

    End Sub

    ''' <summary>
    ''' Counts the true entries from row 3 to the end and shows "Selected: X of Y", where Y is Rows
    ''' minus 3. A 12-row grid with 4 rows marked shows "Selected: 4 of 9".
    ''' </summary>
    Private Sub UpdateSelectionCount()

        Dim i As Integer
        Dim Total As Integer
        Dim LoopStartRow As Integer = 3

        With GRD_SizeCostAssignments
            Total = 0
            For i = LoopStartRow To .Rows - 1
                If GridSelectionArray(i) = True Then Total = Total + 1
            Next i
            LBL_ShowSelectedCount.Text = "Selected: " & ToSTR(Total) & " of " & ToSTR(.Rows - LoopStartRow)
        End With

    End Sub

    ''' <summary>
    ''' Works like Select All, except that each data row's flag is cleared before the row is
    ''' repainted.
    ''' </summary>
    Private Sub BTN_Select_None_Click(sender As Object, e As EventArgs) Handles BTN_Select_None.Click

        Dim i As Integer
        Dim LoopStartRow As Integer = 3

        With GRD_SizeCostAssignments
            For i = LoopStartRow To .Rows - 1
                GridSelectionArray(i) = False
                SetGridRowBorders(ActiveSizeCostObjType, i)
                SetGridRowColors(ActiveSizeCostObjType, i)
            Next i
            UpdateSelectionCount()
            SetButtonsSelected()
        End With

    End Sub

    ''' <summary>
    ''' Flips each data row's flag. With rows 3 to 6 and only rows 3 and 4 selected, rows 5 and 6
    ''' end up selected.
    ''' </summary>
    Private Sub BTN_Select_Invert_Click(sender As Object, e As EventArgs) Handles BTN_Select_Invert.Click

        Dim i As Integer
        Dim LoopStartRow As Integer = 3

        With GRD_SizeCostAssignments
            For i = LoopStartRow To .Rows - 1

                If GridSelectionArray(i) = True Then
                    GridSelectionArray(i) = False

                Else
                    GridSelectionArray(i) = True
                End If

                SetGridRowBorders(ActiveSizeCostObjType, i)
                SetGridRowColors(ActiveSizeCostObjType, i)
            Next i
            UpdateSelectionCount()
            SetButtonsSelected()
        End With

    End Sub

#End Region

#Region "Add New Group Button"

    ''' <summary>
    ''' Asks for a name until WkspGroups.AddGroup accepts it, then also creates the group in the
    ''' active scenario. Cancelling the name dialog returns False and adds nothing. Pipes map to a
    ''' common size group, pumps to a pump material group and CVs to a CV material group. Every path
    ''' that adds a group returns True.
    ''' </summary>
    Private Function AddNewGroup(ByRef LocalActiveSizeCostObjType As sizecostTypeEnum) As Boolean

        Dim NameFrm As NameForm
        Dim Result As DialogResult
        Dim NewGroupName As String
        Dim GroupAdded As Boolean
        Dim grouptype As CGroup.grouptypeEnum

        ' In EXE mode, runtime errors in the rest of this function are passed over instead of
        ' being raised.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Each pass builds a fresh NameForm and disposes of it on both the cancel path and the OK
        ' path.
        Do
            NameFrm = New NameForm

            With NameFrm
                .Text = "New Group"
                .LBL_Header.Text = "New Group Name"

                Result = NameFrm.ShowDialog()
                If Result <> Windows.Forms.DialogResult.OK Then
                    NameFrm.Dispose()
                    AddNewGroup = False
                    Exit Function
                End If
                ' The name is trimmed first, so leading or trailing spaces do not count as part of
                ' it.
                NewGroupName = Trim(NameFrm.TXT_Name.Text)
            End With
            NameFrm.Dispose()

            ' The wait cursor stays up while the group is added. It goes back to the default
            ' before the duplicate-name message and again at the end.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Select Case LocalActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    grouptype = CGroup.grouptypeEnum.grouptypeCommonSize
                Case sizecostTypeEnum.sizecostPumps
                    grouptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                Case sizecostTypeEnum.sizecostCVs
                    grouptype = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
            End Select
            GroupAdded = WkspGroups.AddGroup(NewGroupName, grouptype, True)
            ' A False result is treated as a name that already exists: the user is told, and the
            ' loop asks again.
            If GroupAdded = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("That group name already exists. Please enter a new name.", MsgBoxStyle.Exclamation, AFTAppName)
            Else
                Exit Do
            End If

        Loop

        If GroupAdded Then
            ' The new group is taken to be the last one in WkspGroups, at index NumGroups. Its
            ' BuildData is passed so the active scenario creates it from this scenario onward.
            ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewGroupName, grouptype, True)


            ' Pumps and CVs get two more groups under the same name, one of the install type and
            ' one of the maintenance type. Each is added to the workspace and the scenario the
            ' same way, so one name covers the material, install and maintenance groups.
            ' GroupAdded is overwritten by these calls and not checked again.
            Select Case LocalActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPumps
                    grouptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall
                    GroupAdded = WkspGroups.AddGroup(NewGroupName, grouptype, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewGroupName, grouptype, True)
                    grouptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                    GroupAdded = WkspGroups.AddGroup(NewGroupName, grouptype, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewGroupName, grouptype, True)
                Case sizecostTypeEnum.sizecostCVs
                    grouptype = CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                    GroupAdded = WkspGroups.AddGroup(NewGroupName, grouptype, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewGroupName, grouptype, True)
                    grouptype = CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                    GroupAdded = WkspGroups.AddGroup(NewGroupName, grouptype, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewGroupName, grouptype, True)
            End Select

        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Reached only after the loop exits through a successful add.
        AddNewGroup = True

    End Function

#End Region

#Region "Edit Grouping Button and Context Menu"

    ''' <summary>
    ''' Sets the menu texts and the Delete and Rename enabled states. For pipes, they are enabled
    ''' once at least one common size group exists, and Add Selected is shown and enabled only while
    ''' a row is selected. Pumps and CVs count their own material groups, hide Add Selected and the
    ''' separator, and then the drop-downs are rebuilt to match.
    ''' </summary>
    Private Sub SetupEditGroupingMenus()

        ' This counts common size groups. The pump and CV branch below counts its own material
        ' groups to enable Delete and Rename.
        Dim GroupCount As Integer = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                mNewGroup.Text = "New Common Size Group..."
                mDeleteGroup.Text = "Delete Common Size Group"
                mRenameGroup.Text = "Rename Common Size Group"
                If GroupCount > 0 Then
                    mDeleteGroup.Enabled = True
                    mRenameGroup.Enabled = True
                Else
                    mDeleteGroup.Enabled = False
                    mRenameGroup.Enabled = False
                End If
                mAddSelectedtoGroup.Visible = True
                mAddSelectedtoGroup.Text = "Add Selected To Common Size Group"
                If RowsAreSelected() Then
                    mAddSelectedtoGroup.Enabled = True
                Else
                    mAddSelectedtoGroup.Enabled = False
                End If
                mEditGroupingSeparator.Visible = True

            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                mNewGroup.Text = "New Maximum Cost Group..."
                mDeleteGroup.Text = "Delete Maximum Cost Group"
                mRenameGroup.Text = "Rename Maximum Cost Group"
                GroupCount = GetNumCommonSizeGroups(If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial))
                mAddSelectedtoGroup.Visible = False
                If GroupCount > 0 Then
                    mDeleteGroup.Enabled = True
                    mRenameGroup.Enabled = True
                Else
                    mDeleteGroup.Enabled = False
                    mRenameGroup.Enabled = False
                End If
                mEditGroupingSeparator.Visible = False
        End Select

        UpdateGroupDropDownLists()

    End Sub

    ''' <summary>
    ''' The menu is set up right before it is shown, so it reflects the current groups and
    ''' selection. It opens at the button's bottom-left corner, at offset 0 and the button's height.
    ''' </summary>
    Private Sub BTN_EditGrouping_Click(sender As Object, e As EventArgs) Handles BTN_EditGrouping.Click

        SetupEditGroupingMenus()

        mEditGrouping.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    ''' <summary>
    ''' Rebuilds the Rename, Delete and Add Selected drop-downs from scratch. Each lists the names
    ''' of the workspace groups whose type matches the active object type, in workspace order from
    ''' index 1 to NumGroups. Add Selected always starts with a "Not in Group" entry.
    ''' </summary>
    Private Sub UpdateGroupDropDownLists()

        Dim i As Integer
        Dim grouptype As CGroup.grouptypeEnum

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                grouptype = CGroup.grouptypeEnum.grouptypeCommonSize
            Case sizecostTypeEnum.sizecostPumps
                grouptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
            Case sizecostTypeEnum.sizecostCVs
                grouptype = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
        End Select

        With mRenameGroup
            .DropDownItems.Clear()
            For i = 1 To WkspGroups.NumGroups
                If WkspGroups(i).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(i).GroupName)
            Next
        End With

        With mDeleteGroup
            .DropDownItems.Clear()
            For i = 1 To WkspGroups.NumGroups
                If WkspGroups(i).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(i).GroupName)
            Next
        End With

        With mAddSelectedtoGroup
            .DropDownItems.Clear()
            .DropDownItems.Add("Not in Group")
            For i = 1 To WkspGroups.NumGroups
                If WkspGroups(i).GroupType = grouptype Then .DropDownItems.Add(WkspGroups(i).GroupName)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Fills mGroupNameList the same way and sets each item's Name to the group name, so a click
    ''' can be identified by Name. Then, depending on GroupNameListUse, Delete appends a "-" item
    ''' and "Delete All", while MoveTo appends "Not in Group".
    ''' </summary>
    Private Sub UpdateGroupNameMenuList()

        Dim i As Integer
        Dim grouptype As CGroup.grouptypeEnum

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                grouptype = CGroup.grouptypeEnum.grouptypeCommonSize
            Case sizecostTypeEnum.sizecostPumps
                grouptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
            Case sizecostTypeEnum.sizecostCVs
                grouptype = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
        End Select

        With mGroupNameList

            .Items.Clear()
            For i = 1 To WkspGroups.NumGroups
                If WkspGroups(i).GroupType = grouptype Then
                    .Items.Add(WkspGroups(i).GroupName)
                    .Items(.Items.Count - 1).Name = WkspGroups(i).GroupName
                End If
            Next

            Select Case GroupNameListUse
                Case groupNameListUseType.Delete
                    .Items.Add("-")
                    .Items.Add("Delete All")
                    .Items(.Items.Count - 1).Name = "Delete All"
                Case groupNameListUseType.MoveTo
                    .Items.Add("Not in Group")
                    .Items(.Items.Count - 1).Name = "Not in Group"

            End Select

        End With

    End Sub


    ''' <summary>
    ''' Passes the button itself as sender, because the handler casts sender to Button to get the
    ''' menu's position and height.
    ''' </summary>
    Private Sub PIC_EditGrouping_Click(sender As Object, e As EventArgs) Handles PIC_EditGrouping.Click

        BTN_EditGrouping_Click(BTN_EditGrouping, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Only the New Group item is handled here, with items matched by Name. The grid is rebuilt
    ''' only when AddNewGroup reports success, so a cancelled prompt leaves it unchanged.
    ''' </summary>
    Private Sub mEditGrouping_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditGrouping.ItemClicked

        Dim Success As Boolean

        Select Case CType(e.ClickedItem.Name, String)
            Case mNewGroup.Name

                Success = AddNewGroup(ActiveSizeCostObjType)
                If Success Then SetupSizeCostGrid(ActiveSizeCostObjType)

        End Select

    End Sub

    ''' <summary>
    ''' Returns True at the first selected row from row 3 down. It returns False when none is
    ''' selected, and also when the grid has 3 rows or fewer, since the loop then never runs.
    ''' </summary>
    Private Function RowsAreSelected() As Boolean

        Dim i As Integer
        Dim StartRow As Integer = 3
        Dim retval As Boolean = False

        With GRD_SizeCostAssignments

            For i = StartRow To .Rows - 1
                If GridSelectionArray(i) = True Then

                    retval = True
                    Exit For
                End If
            Next
        End With
        Return retval

    End Function

    ''' <summary>
    ''' Clears the grid's own IsSelected flags rather than GridSelectionArray. Redraw is off during
    ''' the loop, so the grid is painted once when it is turned back on.
    ''' </summary>
    Private Sub ClearAllSelections_DEAD()

        Dim i As Integer
        Dim LoopStartRow As Integer = 3


        With GRD_SizeCostAssignments
            .Redraw = False
            For i = LoopStartRow To .Rows - 1
                .IsSelected(i) = False
                SetGridRowBorders(ActiveSizeCostObjType, i)
                SetGridRowColors(ActiveSizeCostObjType, i)
            Next i
            .Redraw = True

        End With
    End Sub

#End Region

#Region "Size and Cost Option Buttons"

    ''' <summary>
    ''' Follows the same pattern as Edit Grouping: the menu is configured first and then dropped
    ''' below the button.
    ''' </summary>
    Private Sub BTN_SizeAndCostOptions_Click(sender As Object, e As EventArgs) Handles BTN_SizeAndCostOptions.Click

        SetupEditSizeCostMenus()

        mEditSizeCostOptions.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    ''' <summary>
    ''' Sets the holder's width to the right edge, left plus width, of the column just before the
    ''' first individual column on tab 0, or before the first material column on tabs 1 to 3. A left
    ''' of 200 and a width of 60 gives 260.
    ''' </summary>
    Private Sub SetupCostOptionButtons()

        Select Case TBS_SizeCostAssignmentsType.SelectedIndex
            Case 0
                FRM_MoveButtonHolder.Width = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolIndidual - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolIndidual - 1))
            Case 1, 2, 3
                FRM_MoveButtonHolder.Width = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolMaterialStart - 1))
        End Select

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                BTN_SizeChanges.Visible = True
                BTN_AlwaysInclude.Text = "Always" & vbCrLf & "Include in Cost"
                BTN_SizeChanges.Text = "Include in Cost" & vbCrLf & "if Size Changes"
                BTN_IncludeNoSize.Text = "Include" & vbCrLf & "in Cost"
                BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include in Cost"

                ' For pipes, four buttons run left to right with 3-pixel gaps, starting 3 pixels
                ' right of that column's left edge. If the first sits at 103 with width 80, the
                ' second starts at 186.
                LBL_MoveTo.Left = 3
                BTN_AlwaysInclude.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolIndidual - 1) + 3)
                BTN_SizeChanges.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + 3
                BTN_IncludeNoSize.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_SizeChanges.Width + 6
                BTN_NoInclude.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_SizeChanges.Width + BTN_IncludeNoSize.Width + 9

            ' CVs, junctions and pumps use the same layout: three buttons after the hidden
            ' size-change button, with the label right-aligned 3 pixels left of the first material
            ' column.
            Case sizecostTypeEnum.sizecostCVs
                BTN_SizeChanges.Visible = False
                BTN_AlwaysInclude.Text = "Include in Cost" & vbCrLf & "Report and Sizing"
                BTN_IncludeNoSize.Text = "Include in" & vbCrLf & "Cost Report Only"
                BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include Cost"

                LBL_MoveTo.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - LBL_MoveTo.Width - 3)
                BTN_AlwaysInclude.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3)
                BTN_IncludeNoSize.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + 3
                BTN_NoInclude.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_IncludeNoSize.Width + 6

            Case sizecostTypeEnum.sizecostJcts
                BTN_SizeChanges.Visible = False
                BTN_AlwaysInclude.Text = "Include in Cost" & vbCrLf & "Report and Sizing"
                BTN_IncludeNoSize.Text = "Include in" & vbCrLf & "Cost Report Only"
                BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include Cost"

                LBL_MoveTo.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - LBL_MoveTo.Width - 3)
                BTN_AlwaysInclude.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3)
                BTN_IncludeNoSize.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + 3
                BTN_NoInclude.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_IncludeNoSize.Width + 6

            Case sizecostTypeEnum.sizecostPumps
                BTN_SizeChanges.Visible = False
                BTN_AlwaysInclude.Text = "Include in Cost" & vbCrLf & "Report and Sizing"
                BTN_IncludeNoSize.Text = "Include in" & vbCrLf & "Cost Report Only"
                BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include Cost"

                LBL_MoveTo.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - LBL_MoveTo.Width - 3)
                BTN_AlwaysInclude.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3)
                BTN_IncludeNoSize.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + 3
                BTN_NoInclude.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_IncludeNoSize.Width + 6
        End Select

    End Sub

    ''' <summary>
    ''' Pipes get four move items, including "Include if Size Changes". Every other object type
    ''' hides that item and sets the other three. All visible items are enabled only while at least
    ''' one row is selected.
    ''' </summary>
    Private Sub SetupEditSizeCostMenus()

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                mAutoAlwaysInclude.Text = "Move Selected to: Auto Size - Always Include"
                mAutoSizeChanges.Visible = True
                mAutoSizeChanges.Text = "Move Selected to: Auto Size - Include if Size Changes"
                mDoNotSizeInclude.Text = "Move Selected to: Do Not Size - Include"
                mDoNotSizeNotInclude.Text = "Move Selected to: Do Not Size - Do Not Include"
                If RowsAreSelected() Then
                    mAutoAlwaysInclude.Enabled = True
                    mAutoSizeChanges.Enabled = True
                    mDoNotSizeInclude.Enabled = True
                    mDoNotSizeNotInclude.Enabled = True
                Else
                    mAutoAlwaysInclude.Enabled = False
                    mAutoSizeChanges.Enabled = False
                    mDoNotSizeInclude.Enabled = False
                    mDoNotSizeNotInclude.Enabled = False
                End If

            Case Else
                mAutoAlwaysInclude.Text = "Move Selected to: Auto Size - Always Include"
                mAutoSizeChanges.Visible = False
                mDoNotSizeInclude.Text = "Move Selected to: Do Not Size - Include"
                mDoNotSizeNotInclude.Text = "Move Selected to: Do Not Size - Do Not Include"
                If RowsAreSelected() Then
                    mAutoAlwaysInclude.Enabled = True
                    mDoNotSizeInclude.Enabled = True
                    mDoNotSizeNotInclude.Enabled = True
                Else
                    mAutoAlwaysInclude.Enabled = False
                    mDoNotSizeInclude.Enabled = False
                    mDoNotSizeNotInclude.Enabled = False
                End If
        End Select

    End Sub

#End Region

End Class
