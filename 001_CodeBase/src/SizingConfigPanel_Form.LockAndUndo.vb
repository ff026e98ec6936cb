' Drives the sizing configuration form's toolbars and its status area. OptLevelChanged turns the
' optimize level and objective settings into the sizing-level button's look and the enabled state
' of the panel buttons. Lock state is kept for each panel in OptimizationData.PanelLockStatus.
' Each lock change is passed to the user control hosted in SplitContainerControl1.Panel1, which is
' found by its name. Undo and redo reach only the cost assignments control. CurrentButton picks
' the panel that every lock, undo and redo action applies to, and LockingAllFlag lets the lock-all
' routines reuse the single-panel lock handler. The rest sizes the status nav bar groups and saves
' or copies the undefined-items text.
Imports DevExpress.XtraNavBar

Partial Class SizingConfigPanel_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Panel the form is showing now; lock, undo and redo handlers act only on this panel, and the
    ''' Summary panel is skipped by every lock path.
    ''' </summary>
    Private CurrentButton As sizingpanelButtonsEnum

    ''' <summary>
    ''' True only while LockAllSizingControls or UnlockAllSizingControls is calling
    ''' BTN_Lock_ItemClick. The handler then skips its appearance update and SetLockStatus, so the
    ''' status just written for the current panel is not overwritten from BTN_Lock.Down, and only
    ''' the current user control is notified.
    ''' </summary>
    Private LockingAllFlag As Boolean

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BTN_SizingLevel As System.Windows.Forms.Button
    Friend WithEvents BTN_Lock As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTN_Undo As CodeBase.AFTBarButtonItem
    Friend WithEvents BTN_Redo As CodeBase.AFTBarButtonItem
    Friend WithEvents MNU_Undo As DevExpress.XtraBars.PopupMenu
    Friend WithEvents MNU_Redo As DevExpress.XtraBars.PopupMenu

#Region "Sizing Assignment Data Toolbar Handlers"

    ''' <summary>
    ''' Maps OptimizeLevel 0, 2, 4 and 5 to the sizing-level button's colour, image and tooltip and
    ''' to the enabled state of panel buttons 1, 2, 4, 5 and 6; any other level leaves them as they
    ''' were and only the caption of button 1 is reset. The cost string is read once up front
    ''' because both the tooltip and the caption depend on it.
    ''' </summary>
    Friend Sub OptLevelChanged()

        Dim holdSizingCostString As String = GetSizingCostString(False)

        Select Case OptimizationData.OptimizeLevel
            Case 0
                BTN_SizingLevel.BackColor = ControlPaint.LightLight(SizingPrefs.SizingColors(GlobalDeclarations.sizingColorsEnum.sizingColorNotSized))
                BTN_SizingLevel.Image = My.Resources.Sizing_NoSizing_Config
                ToolTip1.SetToolTip(BTN_SizingLevel, "Sizing Level: Do Not Size")
                PNL_SizingButtonPanel.Buttons(5).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(2).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(1).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(6).Properties.Enabled = False

            Case 2
                BTN_SizingLevel.BackColor = ControlPaint.LightLight(SizingPrefs.SizingColors(GlobalDeclarations.sizingColorsEnum.sizingColorCostOnly))
                Select Case OptimizationData.ObjectiveCategory
                    Case optobjCategoryEnum.optobjCatMonetary
                        BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config
                    Case optobjCategoryEnum.optobjCatEngineering
                        ' With engineering objective cost types, only the first listed type (index
                        ' 1) picks the image, and an unmatched type keeps the previous image. With
                        ' none listed, the info-only list is checked in a fixed priority, and the
                        ' first match wins. If nothing matches, the image also stays as it was.
                        If OptimizationData.NumObjectiveCostTypes > 0 Then
                            Select Case OptimizationData.ObjectiveCostType(1)
                                Case optobjCostTypeEnum.optobjCostTypePipeWeight
                                    BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_PipeWeight
                                Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                                    BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_PipeFluidWeight
                                Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                                    BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_Volume
                                Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                                    BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_SArea
                                Case Else
                                    ' do nothing
                            End Select
                        Else
                            'First, check for pipe weight
                            If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypePipeWeight) Then
                                BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_PipeWeight
                                'Second, check for pipe fluid weight
                            ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypePipeFluidWeight) Then
                                BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_PipeFluidWeight
                                'third, check for Volume
                            ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeFlowVolume) Then
                                BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_Volume
                                'fourth, check for Surface area
                            ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeInnerSurface) Then
                                BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config_SArea
                            End If
                        End If
                    ' Any category other than monetary or engineering falls back to the plain
                    ' cost-only image.
                    Case Else
                        BTN_SizingLevel.Image = My.Resources.Sizing_CostOnly_Config
                End Select
                ToolTip1.SetToolTip(BTN_SizingLevel, "Sizing Level: Calculate " & holdSizingCostString & ", Do Not Size")
                PNL_SizingButtonPanel.Buttons(5).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(2).Properties.Enabled = False
                PNL_SizingButtonPanel.Buttons(1).Properties.Enabled = True
                ' Button 4 is only ever switched on here, for monetary objectives; for other
                ' categories it keeps whatever state ObjectiveTypeChanged last gave it.
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(6).Properties.Enabled = False

            Case 5
                BTN_SizingLevel.BackColor = ControlPaint.LightLight(SizingPrefs.SizingColors(GlobalDeclarations.sizingColorsEnum.sizingColorSized))
                BTN_SizingLevel.Image = My.Resources.Sizing_SizingOn_Config
                ToolTip1.SetToolTip(BTN_SizingLevel, "Sizing Level: Perform Sizing (Discrete)")
                PNL_SizingButtonPanel.Buttons(5).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(2).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(1).Properties.Enabled = True
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(6).Properties.Enabled = True

            Case 4
                BTN_SizingLevel.BackColor = ControlPaint.LightLight(SizingPrefs.SizingColors(GlobalDeclarations.sizingColorsEnum.sizingColorSized))
                BTN_SizingLevel.Image = My.Resources.Sizing_SizingOn_Config
                ToolTip1.SetToolTip(BTN_SizingLevel, "Sizing Level: Perform Sizing (Continuous)")
                PNL_SizingButtonPanel.Buttons(5).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(2).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(1).Properties.Enabled = True
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = True
                PNL_SizingButtonPanel.Buttons(6).Properties.Enabled = True

        End Select

        ' The comparison is exact: only a cost string of "Cost" gives the two-line caption
        ' "Size/Cost" / "Assignments"; any other text, including other capitalisation, gives
        ' "Sizing" / "Assignments".
        If holdSizingCostString = "Cost" Then
            PNL_SizingButtonPanel.Buttons(1).Properties.Caption = "Size/Cost" & ControlChars.CrLf & "Assignments"
        Else
            PNL_SizingButtonPanel.Buttons(1).Properties.Caption = "Sizing" & ControlChars.CrLf & "Assignments"
        End If

    End Sub

    ''' <summary>
    ''' Monetary enables button 4 and names the group for costs; engineering disables it and names
    ''' it for sizing; any other category changes neither.
    ''' </summary>
    Friend Sub ObjectiveTypeChanged(ByVal type As optobjCategoryEnum)

        If type = optobjCategoryEnum.optobjCatMonetary Then
            PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = True
            GRP_CostAssign.Caption = "Cost Assignments"
        ElseIf type = optobjCategoryEnum.optobjCatEngineering Then
            PNL_SizingButtonPanel.Buttons(4).Properties.Enabled = False
            GRP_CostAssign.Caption = "Sizing Assignments"
        End If

    End Sub

    Private Sub BTN_SizingLevel_Click(sender As Object, e As EventArgs)

        ' Clicking the sizing-level button only checks panel button 0; any further work is left to
        ' whatever handles that button's check change.
        PNL_SizingButtonPanel.Buttons(0).Properties.Checked = True

    End Sub

#End Region

#Region "Toolbar Handlers"

    ''' <summary>
    ''' Stores the flag in PanelLockStatus, indexed by panel button number, and refreshes nothing;
    ''' callers follow it with BTN_Lock_ItemClick and RefreshSizingIconsStatus so the display
    ''' catches up.
    ''' </summary>
    Friend Sub SetLockStatus(ByVal button As Integer, ByVal state As Boolean)

        OptimizationData.PanelLockStatus(button) = state

    End Sub

    Friend Sub LockAllSizingControls()

        Dim i As sizingpanelButtonsEnum
        ' Covers every index from sizingpanelObjective through 6 inclusive, so every panel in that
        ' range is locked, not just the one on screen.
        For i = sizingpanelButtonsEnum.sizingpanelObjective To 6
            SetLockStatus(i, True)
        Next i

        ' With the flag set, the handler only tells the current panel's user control to re-read
        ' its lock state. The flag is cleared straight after so that ordinary button clicks take
        ' the full path again.
        LockingAllFlag = True
        BTN_Lock_ItemClick(Nothing, Nothing)
        LockingAllFlag = False

        ' The Summary panel has no lock, so its button text is left alone. The pressed state is
        ' set afterwards by BTN_LockAll_ItemClick.
        If CurrentButton <> sizingpanelButtonsEnum.sizingpanelSummary Then
            BTN_Lock.Caption = "Unlock Panel"
            BTN_Lock.SuperTip.Items.Clear()
            BTN_Lock.SuperTip.Items.Add("Unlock controls on this panel")
        End If

        ' Icons are refreshed once, after all statuses have been written, rather than once for
        ' each panel.
        RefreshSizingIconsStatus(undefinedItems, IsDefined)

    End Sub

    Friend Sub UnlockAllSizingControls()

        Dim i As sizingpanelButtonsEnum
        For i = sizingpanelButtonsEnum.sizingpanelObjective To 6
            SetLockStatus(i, False)
        Next i

        LockingAllFlag = True
        BTN_Lock_ItemClick(Nothing, Nothing)
        LockingAllFlag = False

        ' Unlike locking, the caption and tooltip are reset even when the Summary panel is
        ' current.
        BTN_Lock.Caption = "Lock Panel"
        BTN_Lock.SuperTip.Items.Clear()
        BTN_Lock.SuperTip.Items.Add("Lock controls on this panel")

        RefreshSizingIconsStatus(undefinedItems, IsDefined)

    End Sub

    ''' <summary>
    ''' On a normal click the toolbar has already toggled BTN_Lock.Down, so Down is read as the new
    ''' state. It sets the image, caption and tooltip, mirrors them to the tools menu, and stores
    ''' the state for CurrentButton. On both normal and lock-all calls, it then notifies the
    ''' matching user control. If that control is not loaded, Find returns no match and nothing is
    ''' notified.
    ''' </summary>
    Friend Sub BTN_Lock_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        ' The Summary panel has no lock, so it gets neither an appearance change nor a
        ' notification.
        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSummary Then Exit Sub

        If Not LockingAllFlag Then
            If BTN_Lock.Down Then
                BTN_Lock.ImageOptions.Image = My.Resources.Sizing_16x16_Locked
                BTN_Lock.Caption = "Unlock Panel"
                BTN_Lock.SuperTip.Items.Clear()
                BTN_Lock.SuperTip.Items.Add("Unlock controls on this panel")
            Else
                BTN_Lock.ImageOptions.Image = My.Resources.Sizing_16x16_Unlocked
                BTN_Lock.Caption = "Lock Panel"
                BTN_Lock.SuperTip.Items.Clear()
                BTN_Lock.SuperTip.Items.Add("Lock controls on this panel")
            End If
            RefreshMenuLockText()

            ' Saved only after the menu text is refreshed, since both read the same Down state;
            ' icons are then redrawn from the new status.
            SetLockStatus(CurrentButton, BTN_Lock.Down)

            RefreshSizingIconsStatus(undefinedItems, IsDefined)
        End If

        Select Case CurrentButton
            Case sizingpanelButtonsEnum.sizingpanelObjective
                ' Find searches Panel1 and all its children by control name, so the hosted control
                ' must keep exactly this name for the lock to reach it.
                Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingObjective_UC", True)
                If matches.Length > 0 Then
                    Dim UserControl As SizingObjective_UC = matches(0)
                    UserControl.LockStatusChanged()
                End If
            Case sizingpanelButtonsEnum.sizingpanelSizeCostAssignments
                Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignments_UC", True)
                If matches.Length > 0 Then
                    Dim UserControl As SizingCostAssignments_UC = matches(0)
                    UserControl.LockStatusChanged()
                    ' A locked cost assignments panel disables both undo and redo. Unlocking
                    ' rebuilds the menus through CheckForEnableUndo, which decides again whether
                    ' they may be enabled.
                    If OptimizationData.PanelLockStatus(sizingpanelButtonsEnum.sizingpanelSizeCostAssignments) = True Then
                        BTN_Undo.Enabled = False
                        BTN_Redo.Enabled = False
                    Else
                        CheckForEnableUndo()
                    End If
                End If
            Case sizingpanelButtonsEnum.sizingpanelCandidateSets
                Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCandidateSets_UC", True)
                If matches.Length > 0 Then
                    Dim UserControl As SizingCandidateSets_UC = matches(0)
                    UserControl.LockStatusChanged()
                End If
            Case sizingpanelButtonsEnum.sizingpanelDesignRequirements
                Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingDesignRequirements_UC", True)
                If matches.Length > 0 Then
                    Dim UserControl As SizingDesignRequirements_UC = matches(0)
                    UserControl.LockStatusChanged()
                End If
            Case sizingpanelButtonsEnum.sizingpanelCostDB
                Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostDatabase_UC", True)
                If matches.Length > 0 Then
                    Dim UserControl As SizingCostDatabase_UC = matches(0)
                    UserControl.LockStatusChanged()
                End If
            Case sizingpanelButtonsEnum.sizingpanelSizingMethod
                Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingMethod_UC", True)
                If matches.Length > 0 Then
                    Dim UserControl As SizingMethod_UC = matches(0)
                    UserControl.LockStatusChanged()
                End If
            ' Dependent design cases has no user control to notify; its lock flag is still stored
            ' above on a normal click.
            Case sizingpanelButtonsEnum.sizingpanelDependentDesignCases

        End Select

    End Sub

    Friend Sub RefreshMenuLockText()

        ' Reads the lock button through FORMSizingPanel rather than Me, then mirrors its state to
        ' the tools menu item: pressed shows the locked image with "Unlock Panel", released shows
        ' the unlocked image with "Lock Panel".
        If FORMSizingPanel.BTN_Lock.Down Then
            FORMMenus.tb_Tools_SizingLockCurrent.Image = My.Resources.Sizing_16x16_Locked
            FORMMenus.tb_Tools_SizingLockCurrent.Text = "Unlock Panel"
        Else
            FORMMenus.tb_Tools_SizingLockCurrent.Image = My.Resources.Sizing_16x16_Unlocked
            FORMMenus.tb_Tools_SizingLockCurrent.Text = "Lock Panel"
        End If

    End Sub

    ''' <summary>
    ''' Changes only the caption; the image, tooltip and stored lock status are untouched.
    ''' </summary>
    Friend Sub SetNavBarLockText(state As Boolean)

        If state Then
            BTN_Lock.Caption = "Unlock Panel"
        Else
            BTN_Lock.Caption = "Lock Panel"
        End If

    End Sub

#End Region


#Region "Undo and Redo handlers"

    Friend Sub CheckForEnableUndo()

        ' Rebuilds both buttons and their drop-down menus from the sizing action list; whether
        ' undo and redo end up enabled is decided inside LoadUndoRedoMenus.
        Call LoadUndoRedoMenus(BTN_Undo, MNU_Undo, BTN_Redo, MNU_Redo, UndoRedoMgr.actionListArchetypeEnum.listArchetypeSizing)

    End Sub

    ''' <summary>
    ''' Passes the clicked menu item's UserData to Undo, where the toolbar button passes 1; the cast
    ''' requires every sub-item in this menu to be an AFTBarButtonItem.
    ''' </summary>
    Friend Sub MNU_Undo_SubItemClick(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim SelectedSubItem As AFTBarButtonItem = e.Item

        ' Undo exists only for cost assignments; on any other panel the click does nothing.
        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignments_UC", True)
            If matches.Length > 0 Then
                Dim UserControl As SizingCostAssignments_UC = matches(0)
                UserControl.Undo(SelectedSubItem.UserData)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the undo menu handler: the clicked item's UserData goes to Redo on the cost
    ''' assignments control.
    ''' </summary>
    Friend Sub MNU_Redo_SubItemClick(ByVal o As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim SelectedSubItem As AFTBarButtonItem = e.Item

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignments_UC", True)
            If matches.Length > 0 Then
                Dim UserControl As SizingCostAssignments_UC = matches(0)
                UserControl.Redo(SelectedSubItem.UserData)
            End If
        End If

    End Sub

    Friend Sub BTN_Undo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignments_UC", True)
            If matches.Length > 0 Then
                Dim UserControl As SizingCostAssignments_UC = matches(0)
                ' The toolbar button always undoes with an argument of 1, unlike the drop-down,
                ' which passes the chosen item's value.
                UserControl.Undo(1)
            End If
        End If

    End Sub

    Friend Sub BTN_Redo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            Dim matches() As Control = SplitContainerControl1.Panel1.Controls.Find("SizingCostAssignments_UC", True)
            If matches.Length > 0 Then
                Dim UserControl As SizingCostAssignments_UC = matches(0)
                ' Same as the undo button, passing 1 to Redo.
                UserControl.Redo(1)
            End If
        End If

    End Sub

#End Region

#Region "GUI Elements"

    Friend Sub BTN_LockAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        ' All statuses are written and the current control is notified first; the toolbar button
        ' is pressed afterwards.
        LockAllSizingControls()

        If CurrentButton <> sizingpanelButtonsEnum.sizingpanelSummary Then BTN_Lock.Down = True

        ' The cost assignments panel is now locked, so its undo and redo are disabled directly
        ' rather than rebuilt.
        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            BTN_Undo.Enabled = False
            BTN_Redo.Enabled = False
        End If

        ' Must come after Down is set, because RefreshMenuLockText reads that state.
        RefreshMenuLockText()

    End Sub

    Friend Sub BTN_UnlockAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        UnlockAllSizingControls()

        ' Released for every panel, including Summary, which UnlockAllSizingControls also
        ' relabels.
        BTN_Lock.Down = False

        If CurrentButton = sizingpanelButtonsEnum.sizingpanelSizeCostAssignments Then
            ' Unlocking may allow undo and redo again, so the menus are rebuilt from the action
            ' list.
            CheckForEnableUndo()
        End If

        RefreshMenuLockText()

    End Sub

    Friend Sub BTN_ShowPanel_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        If BTN_ShowPanel.Down Then
            ' Pressing the button shows the panel by calling the checklist control's double-click
            ' handler. Releasing it flips the visibility of the splitter and the undefined-items
            ' panel, which toggles rather than forces them hidden.
            FormChecklist.CheckListUC_OnForm.LBL_Check_OptControl_DoubleClick(Nothing, Nothing)
            BTN_ShowPanel.Links(0).Caption = "Hide Status Panel"
        Else
            Splitter2.Visible = Not Splitter2.Visible
            PNL_UndefinedItems.Visible = Not PNL_UndefinedItems.Visible
            BTN_ShowPanel.Links(0).Caption = "Show Status Panel"
        End If

    End Sub

    ''' <summary>
    ''' Shares the nav bar's height equally among groups that are both expanded and visible. For
    ''' example, a height of 600 with five groups and DependentDesignCase 0 gives 600 - 20*4 - 45 =
    ''' 475. Split over two expanded groups, 475 / 2 = 237.5, which the assignment to an Integer
    ''' rounds to even, giving 238 each.
    ''' </summary>
    Private Sub SetStatusGroupHeights()

        Dim navGroup As NavBarGroup

        ' Skipped while all groups are being collapsed or expanded together.
        If ContractingOrExpandingAll Then Exit Sub

        ' Setting the group heights can raise GroupCollapsed and GroupExpanded, whose handlers
        ' check this flag. Without it they would call back into this method; BeginUpdate batches
        ' the redraw.
        SuppressNavGroupResize = True
        NVB_Status.BeginUpdate()

        ' One 20-pixel allowance per group, one group fewer when DependentDesignCase is 0, and a
        ' further 45 are taken off the control height.
        Dim available_height As Integer = NVB_Status.Height - 20 * If(OptimizationData.DependentDesignCase = 0, NVB_Status.Groups.Count - 1, NVB_Status.Groups.Count) - 45

        Dim numberOfExpandedGroups As Integer = 0
        For Each navGroup In NVB_Status.Groups
            If navGroup.Expanded And navGroup.Visible Then numberOfExpandedGroups += 1
        Next

        ' The early exit must clear the flag and call EndUpdate itself, matching the normal path;
        ' otherwise group events would stay suppressed and the control would never redraw.
        If numberOfExpandedGroups = 0 Then
            SuppressNavGroupResize = False
            NVB_Status.EndUpdate()
            Exit Sub
        End If

        available_height /= numberOfExpandedGroups

        For Each navGroup In NVB_Status.Groups
            If navGroup.Expanded And navGroup.Visible Then
                navGroup.GroupClientHeight = available_height
            End If
        Next

        SuppressNavGroupResize = False
        NVB_Status.EndUpdate()

    End Sub

    Private Sub NavBarControl1_ActiveGroupChanged(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarGroupEventArgs)

        ' Activating a group flips its expanded state instead of just selecting it.
        e.Group.Expanded = Not e.Group.Expanded

    End Sub

    Private Sub NavBarControl1_MouseDown(sender As Object, e As MouseEventArgs)

        Dim hitInfo As NavBarHitInfo = NVB_Status.CalcHitInfo(e.Location)
        ' Only a click on a group's caption toggles it; clicks on items or empty space are
        ' ignored.
        If hitInfo.HitTest = NavBarHitTest.GroupCaption Then
            hitInfo.Group.Expanded = Not hitInfo.Group.Expanded
        End If

    End Sub

    Private Sub NavBarControl1_GroupCollapsed(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarGroupEventArgs)

        ' Ignored while SetStatusGroupHeights is itself changing the groups; otherwise every user
        ' collapse re-divides the height.
        If SuppressNavGroupResize Then Exit Sub

        SetStatusGroupHeights()

    End Sub

    Private Sub NavBarControl1_GroupExpanded(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarGroupEventArgs)

        ' Same guard as the collapse handler, so expanding a group also re-divides the space.
        If SuppressNavGroupResize Then Exit Sub

        SetStatusGroupHeights()

    End Sub

#End Region

#Region "Status report save and copy buttons"

    Private Sub BTN_Save_Click(sender As Object, e As EventArgs)
        ' Open file
        Dim filespec As String
        Dim filter As String
        Dim ext As String
        Dim fileName As String
        Dim result As DialogResult
        Dim i As Integer
        Dim stringToSave As String

        filespec = "Save Undefined Sizing Items As"
        filter = "Text (*.txt)|*.txt"
        ext = ".txt"
        fileName = "Undefined Sizing Items.txt"

        ' Cancel leaves without writing or reporting anything.
        result = DisplaySaveFileDialog(filespec, filter, ext, fileName, Nothing, Nothing, True)

        If result = DialogResult.Cancel Then Exit Sub

        ' Reads the legacy VB Err object; any non-zero number is reported through
        ' CMDialogErrorCheck instead of writing the file.
        If Err.Number Then
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("The following error occurred while saving to file:")
            sb.AppendLine()
            sb.Append(StrDup(6, " "c))
            sb.AppendLine(Workspace_Mod.CMDialogErrorCheck(Err.Number))
            ShowMessage(sb, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, HelpSource.HelpEnum.helpNone, MessageBoxDefaultButton.Button1, Nothing)
        Else
            'Write to file
            i = FreeFile()
            ' The target path is read from FORMMDI.CMDialogSave rather than from the result above.
            ' Output mode replaces any existing file, and Write puts the text in quotes. The
            ' handle is closed straight after.
            FileOpen(i, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
            stringToSave = GetUndefinedTextAsOneString(True)
            Write(i, stringToSave)
            FileClose(i)
        End If

    End Sub

    Private Sub BTN_Copy_Click(sender As Object, e As EventArgs)

        ' The copy passes False and the save passes True, so the two may produce different text.
        Dim textToPlaceOnClipboard As String = GetUndefinedTextAsOneString(False)

        With My.Computer.Clipboard
            ' The clipboard is cleared first, so when no text comes back it is left empty rather
            ' than holding stale content.
            .Clear()
            If textToPlaceOnClipboard IsNot Nothing Then .SetText(textToPlaceOnClipboard)
        End With

    End Sub

#End Region

End Class
