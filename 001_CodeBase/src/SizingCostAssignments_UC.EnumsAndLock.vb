' Drives the selection, locking and undo behaviour of the size and cost assignments control, and
' declares the enums that index its grid rows, sort modes, group actions and the four object
' types. Select Special copies the grid's selection into a dialog and, unless the dialog is
' cancelled, replaces the grid selection with what the user left checked. Lock state moves both
' ways: the checkbox pushes it to the sizing panel, while LockStatusChanged reads it from the
' optimization data and enables or disables the group and selection buttons to match. Undo and
' Redo either rebuild the grid or switch tabs to the object type the replayed action came from.
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class SizingCostAssignments_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rows 0 to 2 are headers, and every data loop starts at FirstDataRow, so row 3 is the first
    ''' row whose RowData holds an object ID and whose GridSelectionArray entry means anything.
    ''' </summary>
    Private Enum grdRows
        Header1 = 0
        Header2 = 1
        Header3 = 2
        FirstDataRow = 3
    End Enum

    Private Enum sortTypeEnum
        sortTypeSingleGroup
        sortTypeNotInGroup
        sortTypeAllGroupsExcludeNotInGroup
        sortTypeAllGroupsIncludeNotInGroup
        sortTypeNumber
        sortTypeCostAssignments
        sortTypeJctType
    End Enum

    Private Enum groupNameListUseType
        Rename
        Delete
        MoveTo
    End Enum

    Private Enum optbuttonIconsEnum
        optbuttonNothing = -1
        optbuttonPipeParameters
        optbuttonPumpParameters
        optbuttonControlValveParameters
        optbuttonGeneralJctParameters
    End Enum

    ''' <summary>
    ''' Undo and Redo pass these values through CInt straight into
    ''' TBS_SizeCostAssignmentsType.SelectedIndex, so their order must match the tab order (pipes at
    ''' 0 through junctions at 3).
    ''' </summary>
    Friend Enum sizecostTypeEnum
        sizecostPipes
        sizecostPumps
        sizecostCVs
        sizecostJcts
    End Enum

    Public WithEvents BTN_Select_Special As System.Windows.Forms.Button
    Public WithEvents BTN_Select_All As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_Select_None As System.Windows.Forms.Button
    Public WithEvents BTN_NewGroup As System.Windows.Forms.Button
    Private WithEvents TBS_SizeCostAssignmentsType As System.Windows.Forms.TabControl
    Friend WithEvents CHK_Lock As System.Windows.Forms.CheckBox
    Private WithEvents BTN_Undo As System.Windows.Forms.Button
    Friend WithEvents TIM_ShowLock As System.Windows.Forms.Timer
    Friend WithEvents PIC_LockMouseIcon As System.Windows.Forms.PictureBox
    Friend WithEvents BTN_RenameGroup As DevExpress.XtraEditors.DropDownButton

    ''' <summary>
    ''' Frames left in the lock-icon fade: ShowLockNearMouse sets it to 20 and timer_tick counts it
    ''' down, hiding the icon when it reaches zero.
    ''' </summary>
    Private LockShowDelay As Integer
    ''' <summary>
    ''' Divisor for the fade's alpha in timer_tick, so it must not be zero; when it equals the
    ''' starting count of 20, the first frame is fully opaque.
    ''' </summary>
    Private LockDelayMax As Integer

    ''' <summary>
    ''' Pipes are matched against the dialog's pipe list and restricted to pipe objects, while
    ''' pumps, control valves and junctions all use the junction list and node objects; apart from
    ''' that, both branches run the same pre-check, show, clear and re-apply sequence.
    ''' </summary>
    Private Sub BTN_Select_Special_Click(sender As System.Object, e As System.EventArgs)
        Dim SelectSpecialForm As SelectSpecial_Form
        Dim uID As Integer
        Dim uIndex As Integer
        Dim RowNdx As Integer

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        SelectSpecialForm = New SelectSpecial_Form(False)
        Try
        With SelectSpecialForm
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    .AllowOnlyObjType = Selection.objtypeENUM.objtypePipe

                    'Check those listed as selected in the Grid:
                    For RowNdx = CInt(grdRows.FirstDataRow) To GRD_SizeCostAssignments.Rows - 1
                        If GridSelectionArray(RowNdx) = True Then
                            uID = CInt(GRD_SizeCostAssignments.get_RowData(RowNdx))
                            uIndex = .LST_ShowPipes.AFTListGetIndex(uID)
                            .LST_ShowPipes.SetItemChecked(uIndex, True)
                        End If
                    Next RowNdx

                    ' The wait cursor is reset before the modal dialog opens, so the user is not
                    ' shown a busy cursor while choosing.
                    Cursor.Current = Cursors.Default
                    SelectSpecialForm.ShowDialog(Me)
                    ' On cancel the sub leaves here: Finally still disposes the form, but the grid
                    ' selection stays untouched and SetButtonsSelected is skipped.
                    If FormWasCancelled(SelectSpecialForm) Then Exit Sub
                    ' Clearing first means rows the user unchecked in the dialog end up
                    ' deselected, because the loop below only marks rows that are still checked.
                    ClearGridSelections()

                    'Check those listed as selected in the Select Special form:
                    For RowNdx = CInt(grdRows.FirstDataRow) To GRD_SizeCostAssignments.Rows - 1
                        ' Every data row is looked up, not only the rows selected before, so
                        ' objects the dialog newly checked become selected too.
                        uID = CInt(GRD_SizeCostAssignments.get_RowData(RowNdx))
                        uIndex = .LST_ShowPipes.AFTListGetIndex(uID)
                        If .LST_ShowPipes.GetItemChecked(uIndex) Then
                            GridSelectionArray(RowNdx) = True
                            Call SetGridRowColors(ActiveSizeCostObjType, RowNdx)
                        End If
                    Next RowNdx
                    ' The grid is refreshed once after all row colours are set, not once per row.
                    GRD_SizeCostAssignments.Refresh()
                    Call UpdateSelectionCount()

                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs, sizecostTypeEnum.sizecostJcts
                    .AllowOnlyObjType = Selection.objtypeENUM.objtypeNode

                    'Check those listed as selected in the Grid:
                    For RowNdx = CInt(grdRows.FirstDataRow) To GRD_SizeCostAssignments.Rows - 1
                        If GridSelectionArray(RowNdx) = True Then
                            uID = CInt(GRD_SizeCostAssignments.get_RowData(RowNdx))
                            uIndex = .LST_ShowJcts.AFTListGetIndex(uID)
                            .LST_ShowJcts.SetItemChecked(uIndex, True)
                        End If
                    Next RowNdx

                    Cursor.Current = Cursors.Default
                    SelectSpecialForm.ShowDialog(Me)
                    If FormWasCancelled(SelectSpecialForm) Then Exit Sub
                    ClearGridSelections()

                    'Check those listed as selected in the Select Special form:
                    For RowNdx = CInt(grdRows.FirstDataRow) To GRD_SizeCostAssignments.Rows - 1
                        uID = CInt(GRD_SizeCostAssignments.get_RowData(RowNdx))
                        uIndex = .LST_ShowJcts.AFTListGetIndex(uID)
                        If .LST_ShowJcts.GetItemChecked(uIndex) Then
                            GridSelectionArray(RowNdx) = True
                            Call SetGridRowColors(ActiveSizeCostObjType, RowNdx)
                        End If
                    Next RowNdx
                    GRD_SizeCostAssignments.Refresh()
                    Call UpdateSelectionCount()
            End Select
        End With
        Finally
            ' Runs on the cancel exit as well as on normal completion or an exception, so the
            ' dialog is always released.
            SelectSpecialForm.Dispose()
        End Try

        SetButtonsSelected()
    End Sub

    Private Sub PIC_RenameGroup_Click(sender As System.Object, e As System.EventArgs)
        Call BTN_RenameGroup_Click(Me.BTN_RenameGroup, New EventArgs)
    End Sub

    Private Sub PIC_DeleteGroup_Click(sender As System.Object, e As System.EventArgs)
        Call BTN_DeleteGroup_Click(Me.BTN_DeleteGroup, New EventArgs)
    End Sub

    Private Sub PIC_MoveSelected_Click(sender As System.Object, e As System.EventArgs)
        Call BTN_MoveSelected_Click(Me.BTN_MoveSelected, New EventArgs)
    End Sub

    Private Sub FRM_ButtonHolder_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)
        ' Draws a 3-pixel-wide black bar at the left edge of the control, over the rows being repainted.
        e.Graphics.FillRectangle(Brushes.Black, 0.0F, e.Graphics.ClipBounds.Top, 3.0F, e.Graphics.ClipBounds.Height)
    End Sub

    Private Sub CHK_Lock_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ' Locking disables the new, rename, delete and undo buttons; unlocking re-enables the
        ' group buttons but turns Undo back on only if the sizing undo list holds at least one
        ' set.
        If CHK_Lock.Checked Then
            CHK_Lock.Image = My.Resources.Sizing_16x16_Locked
            CHK_Lock.BackColor = ControlPaint.Light(SystemColors.Info)
            BTN_NewGroup.Enabled = False
            BTN_RenameGroup.Enabled = False
            BTN_DeleteGroup.Enabled = False
            BTN_Undo.Enabled = False
        Else
            CHK_Lock.Image = My.Resources.Sizing_16x16_Unlocked
            CHK_Lock.BackColor = SystemColors.ControlLight
            BTN_NewGroup.Enabled = True
            BTN_RenameGroup.Enabled = True
            BTN_DeleteGroup.Enabled = True
            If UndoRedoManager.NumUndoSets(UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing) > 0 Then BTN_Undo.Enabled = True
        End If

        ' The sizing panel is told of the new state before SetOptControlStatus runs, so that
        ' routine sees the buttons already enabled or disabled.
        FORMSizingPanel.SetLockStatus(ContainerLocalTypeEnum.costSizePanel, CHK_Lock.Checked)
        Call SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Reads the lock from OptimizationData rather than from CHK_Lock, and it also covers the five
    ''' selection buttons. Locking clears any grid selection so no rows stay selected while edits
    ''' are blocked; unlocking leaves the Undo decision to FORMSizingPanel.CheckForEnableUndo.
    ''' </summary>
    Friend Sub LockStatusChanged()
        If OptimizationData.PanelLockStatus(ContainerLocalTypeEnum.costSizePanel) Then
            BTN_NewGroup.Enabled = False
            BTN_RenameGroup.Enabled = False
            BTN_DeleteGroup.Enabled = False

            BTN_Select_All.Enabled = False
            BTN_Select_None.Enabled = False
            BTN_Select_Invert.Enabled = False
            BTN_Select_Special.Enabled = False
            BTN_Select_Workspace.Enabled = False

            Call ClearGridSelections()

        Else
            BTN_NewGroup.Enabled = True
            BTN_RenameGroup.Enabled = True
            BTN_DeleteGroup.Enabled = True

            BTN_Select_All.Enabled = True
            BTN_Select_None.Enabled = True
            BTN_Select_Invert.Enabled = True
            BTN_Select_Special.Enabled = True
            BTN_Select_Workspace.Enabled = True

            Call FORMSizingPanel.CheckForEnableUndo()
        End If
        Call SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Places a fully opaque lock icon at the stored mouse position and starts the timer with 20
    ''' frames of fade remaining.
    ''' </summary>
    Private Sub ShowLockNearMouse()
        LockShowDelay = 20
        PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
        PIC_LockMouseIcon.Location = New Point(MouseX, MouseY)
        PIC_LockMouseIcon.Visible = True
        TIM_ShowLock.Start()
    End Sub

    Private Sub HideLockNearMouse()
        PIC_LockMouseIcon.Visible = False
    End Sub

    ''' <summary>
    ''' Each call draws one fade frame with alpha = Floor(LockShowDelay / LockDelayMax * 255); with
    ''' LockDelayMax at 20, that gives 255 at 20, Floor(242.25) = 242 at 19, and Floor(12.75) = 12
    ''' at 1. The count then reaches 0, the timer stops and the icon is hidden.
    ''' </summary>
    Private Sub timer_tick()
        Dim lockBitmap As Bitmap = My.Resources.Sizing_16x16_Locked
        Dim oldImage As Image = PIC_LockMouseIcon.Image
        PIC_LockMouseIcon.Image = GetTranslucentImageFromBitmap(lockBitmap, CInt(Math.Floor(LockShowDelay / LockDelayMax * 255)))
        lockBitmap.Dispose()
        ' The previous frame is disposed only after the PictureBox has taken the new one, so the
        ' control never shows a disposed image and earlier frames do not pile up.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        LockShowDelay -= 1
        If LockShowDelay = 0 Then
            TIM_ShowLock.Stop()
            Call HideLockNearMouse()
        End If
    End Sub

    ''' <summary>
    ''' Returns the ColData of the first common-size group column whose radio cell is not unchecked,
    ''' or -1 when none is set or there are no groups. For example, with grdcolStartGroupNames at 5
    ''' and three groups, it checks columns 5, 6 and 7 in that order.
    ''' </summary>
    Private Function GetCurrentCSGIndexFromGrid(RowToCheck As Integer) As Integer
        Dim CurCol As Integer
        Dim RadioChecked As C1.Win.C1FlexGrid.Classic.CellCheckedSettings
        Dim CSGIndex As Integer
        Dim NumCSGroups As Integer

        GetCurrentCSGIndexFromGrid = -1
        NumCSGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
        For CurCol = grdcolStartGroupNames To grdcolStartGroupNames + NumCSGroups - 1
            RadioChecked = GetGridRadioButtonState(GRD_SizeCostAssignments, RowToCheck, CurCol)
            ' Any state other than flexUnchecked counts as the selected group, and the GoTo just
            ' skips to the next column.
            If RadioChecked = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked Then GoTo NextCol
            CSGIndex = CInt(GRD_SizeCostAssignments.get_ColData(CurCol))
            GetCurrentCSGIndexFromGrid = CSGIndex
            Exit For
NextCol:
        Next CurCol

    End Function

    Friend Sub Undo(Optional ByVal NumActionSets As Integer = 1)
        Dim ActionSetName As UndoRedoMgr.actionListArchetypeEnum
        Dim NewActiveSizeCostObjType As sizecostTypeEnum

        ActionSetName = UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing
        ' The undo manager returns the object type the undone sizing action belonged to, which is
        ' cast to sizecostTypeEnum here.
        NewActiveSizeCostObjType = CType(UndoRedoManager.UndoActionSet(ActionSetName, NumActionSets, False, True), sizecostTypeEnum)

        ' If that type is already shown, the grid is rebuilt in place; otherwise the matching tab
        ' is selected instead.
        If NewActiveSizeCostObjType = ActiveSizeCostObjType Then
            Call SetupSizeCostGrid(NewActiveSizeCostObjType)
        Else
            TBS_SizeCostAssignmentsType.SelectedIndex = CInt(NewActiveSizeCostObjType)
        End If
        ' Runs in both cases, so the undo button reflects the shortened undo list.
        Call FORMSizingPanel.CheckForEnableUndo()
    End Sub

    ''' <summary>
    ''' Mirrors Undo, but replays actions through RedoActionSet and then uses the same rule to
    ''' either rebuild the grid or switch tabs.
    ''' </summary>
    Friend Sub Redo(Optional ByVal NumActionSets As Integer = 1)
        Dim ActionSetName As UndoRedoMgr.actionListArchetypeEnum
        Dim NewActiveSizeCostObjType As sizecostTypeEnum

        ActionSetName = UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing
        NewActiveSizeCostObjType = CType(UndoRedoManager.RedoActionSet(ActionSetName, NumActionSets, False), sizecostTypeEnum)

        If NewActiveSizeCostObjType = ActiveSizeCostObjType Then
            Call SetupSizeCostGrid(NewActiveSizeCostObjType)
        Else
            TBS_SizeCostAssignmentsType.SelectedIndex = CInt(NewActiveSizeCostObjType)
        End If
        Call FORMSizingPanel.CheckForEnableUndo()
    End Sub

    Private Sub PIC_SortIcon_Click(sender As System.Object, e As System.EventArgs)
        ' Forwards to the grid's click handler with Nothing as event data, so the sort icon acts
        ' the same as a click on the grid.
        Call GRD_SizeCostAssignments_Click(Me, Nothing)
    End Sub


End Class
