' Runs the layer tree and the layer preset list in the workspace layers panel. Initialize builds
' two fixed category nodes (color maps first, standard second), and the rest of the code finds
' categories by those positions. Mouse, drag and toggle handlers change node cell values and the
' LayerRow held in each node's Tag, then renumber sort values, accept dataset changes and push the
' layers to the workspace. Presets (LayerSnapshot objects) store per-layer visible/editable pairs
' that ActivateSnapshot copies back onto the tree. ShowOptions and LaunchGlobalSettings open tool
' windows docked against the left edge of this control.
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Win
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.ViewInfo

Partial Public Class Workspace_Layers_UC
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Root node order matters: index 0 is the color map category and index 1 the Standard
    ''' category. AddLayerNode, SetOtherLayersNotEditable and the editable toggle handler all reach
    ''' categories through Nodes(0) and Nodes(1), so nothing may be inserted ahead of them.
    ''' </summary>
    Friend Sub Initialize()
        'Setup standard text (non database) nodes
        TreeList_Layer.Nodes.Clear()
        ' Category nodes get negative IDs (-1 and -2), which keeps them apart from real layer IDs.
        ' Handlers tell them apart by Level 0 rather than by ID.
        Dim tn As TreeListNode = TreeList_Layer.Nodes.Add()
        tn.SetValue(cl_LayerID, -1)
        tn.SetValue(cl_Layer, "Color Maps")
        If GetAppNumber("") = appNumbers.appNumberImpulse Or GetAppNumber("") = appNumbers.appNumberXStream Then tn.SetValue(cl_Layer, "Color Maps/Animations")
        tn.SetValue(cl_LayerCategory, 1)
        tn.SetValue(cl_LayerSort, 0)
        tn.ImageIndex = -1
        tn.SelectImageIndex = -1
        tn.StateImageIndex = 1

        ' NewLayerRow creates a row that is never added to the table, so it stays Detached. It
        ' exists only so that code casting Tag to LayerRow works for category nodes as well as
        ' layer nodes.
        Dim ht As Workspace_Layers_DS.LayerRow = WorkspaceLayersDSTemp.Layer.NewLayerRow()
        ht.LayerID = -1
        ht.LayerName = "Color Maps"
        If GetAppNumber("") = appNumbers.appNumberImpulse Or GetAppNumber("") = appNumbers.appNumberXStream Then ht.LayerName = "Color Maps/Animations"
        ht.LayerCategory = 1
        tn.Tag = ht

        tn = TreeList_Layer.Nodes.Add()
        tn.SetValue(cl_LayerID, -2)
        tn.SetValue(cl_Layer, "Standard")
        tn.SetValue(cl_LayerCategory, LayerCategoryEnum.Standard)
        tn.SetValue(cl_LayerSort, 1)
        tn.ImageIndex = -1
        tn.SelectImageIndex = -1
        tn.StateImageIndex = 0

        ht = WorkspaceLayersDSTemp.Layer.NewLayerRow()
        ht.LayerID = -2
        ht.LayerName = "Standard"
        ht.LayerCategory = 0
        tn.Tag = ht

        'Set Junction Size Property settings for use by layer settings
        InitializeJunctionSizes()
    End Sub

    ''' <summary>
    ''' Each call adds one more ToolTipItem to the SuperTip without clearing it, so calling it twice
    ''' shows the text twice. The title wording depends on the application number, and the title is
    ''' wrapped in DevExpress HTML tags, which AllowHtmlText turns on.
    ''' </summary>
    Private Sub SetColorMapHelpTooltipContentItem()
        'Note - this could be called when tooltip is not enabled and it does not show
        Dim DescrString As String
        Dim DescrTitle As String
        DescrString = "Layers are mutually exclusive with other layers of this category – as only one can be shown at a time. These layers are always the top-most and apply their settings to all pipes and junctions shown on the Workspace."
        If GetAppNumber("") = appNumbers.appNumberFathom Or GetAppNumber("") = appNumbers.appNumberArrow Then
            DescrTitle = "Color Map Layers"
            DescrString = "Color Map " & DescrString
        Else
            DescrTitle = "Color Map/Animation Layers"
            DescrString = "Color Map/Animation " & DescrString
        End If
        DescrTitle = "<b><u><size=10>" & DescrTitle & "</size></u></b>"
        Dim newTT As ToolTipItem = New ToolTipItem
        newTT.AllowHtmlText = DefaultBoolean.True
        newTT.Text = vbCrLf & DescrTitle & vbCrLf & DescrString
        PIC_LayersHelp.SuperTip.Items.Add(newTT)

    End Sub

    ''' <summary>
    ''' Turns the toggle into a strict True/False flip: True becomes False, and False or any other
    ''' old value, such as a grayed one, becomes True. A Nothing old value cancels the change, and
    ''' with no node under the mouse the change is left alone.
    ''' </summary>
    Private Sub chkLayerVisible_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles chkLayerVisible.EditValueChanging
        'Setup CheckEditToggleSwitchCustomValues.ValueChecked="True";ValueGrayed="False";ValueUnchecked="False"
        'This is not called for initial value change - should be driven by mouse click only.
        If hovernode Is Nothing Then Exit Sub

        If e.OldValue Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        If e.OldValue = True Then
            e.NewValue = False
        ElseIf e.OldValue = False Then
            e.NewValue = True
        Else
            e.NewValue = True
        End If

    End Sub
    ''' <summary>
    ''' Same flip as the visible toggle, but editing is refused for the last node of the Standard
    ''' category and for hidden layers. A layer therefore has to be visible before it can be made
    ''' editable.
    ''' </summary>
    Private Sub chkLayerEditable_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles chkLayerEditable.EditValueChanging
        'Setup CheckEditToggleSwitchCustomValues.ValueChecked="True";ValueUnchecked="False"
        If hovernode Is Nothing Then Exit Sub
        Dim lr As Workspace_Layers_DS.LayerRow = CType(hovernode.Tag, Workspace_Layers_DS.LayerRow)

        ' Or evaluates both sides, so lr must be non-null here even when the first test is already
        ' true.
        If hovernode Is TreeList_Layer.Nodes(1).LastNode _
            Or lr.LayerVisible = False _
        Then
            e.Cancel = True
            Exit Sub
        End If

        If e.OldValue Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        If e.OldValue = True Then
            e.NewValue = False
        ElseIf e.OldValue = False Then
            e.NewValue = True
        Else
            e.NewValue = True
        End If

    End Sub


    ''' <summary>
    ''' Uses the current mouse position, not the event coordinates, so DragOver and
    ''' CalcNodeDragImageIndex share one rule. A move is allowed only between different siblings
    ''' under the same parent. The last child of each category can be neither dragged nor a drop
    ''' target, so it always stays last.
    ''' </summary>
    Private Function GetDragDropEffect(tl As TreeList, dragNode As TreeListNode) As DragDropEffects
        Dim pt As Point = tl.PointToClient(Control.MousePosition)
        Dim hitInfo As TreeListHitInfo = tl.CalcHitInfo(pt)
        Dim dropTarget As TreeListNode = hitInfo.Node
        If dragNode IsNot Nothing AndAlso dropTarget IsNot Nothing AndAlso dragNode IsNot dropTarget AndAlso dragNode.ParentNode Is dropTarget.ParentNode Then
            If dragNode Is dragNode.ParentNode.LastNode Then Return DragDropEffects.None 'do not drag from the last node

            If dropTarget Is dragNode.ParentNode.LastNode Then Return DragDropEffects.None 'do not drop after the last node
            Return DragDropEffects.Move
        End If
        Return DragDropEffects.None

    End Function
    Private Sub tvw_DragOver(sender As Object, e As DragEventArgs) Handles TreeList_Layer.DragOver
        ' dragNode is Nothing when the drag data is not a TreeListNode, and GetDragDropEffect then
        ' returns None.
        Dim dragNode As TreeListNode = TryCast(e.Data.GetData(GetType(TreeListNode)), TreeListNode)
        Dim tl As TreeList = TryCast(sender, TreeList)
        e.Effect = GetDragDropEffect(tl, dragNode)
    End Sub

    Private Sub tvw_DragDrop(sender As Object, e As DragEventArgs) Handles TreeList_Layer.DragDrop
        Dim pt As Point = CType(sender, TreeList).PointToClient(New Point(e.X, e.Y))
        Dim tl As TreeList = TryCast(sender, TreeList)
        Dim dragNode As TreeListNode = TryCast(e.Data.GetData(GetType(TreeListNode)), TreeListNode)
        Dim dropNode As TreeListNode = tl.CalcHitInfo(pt).Node
        ' The dragged node takes the drop node's index. With children A, B, C, New, dropping C on
        ' A gives C, A, B, New.
        tl.SetNodeIndex(dragNode, tl.GetNodeIndex(dropNode))
        e.Effect = DragDropEffects.None
        EnableToolbarItems()

        ' UpdateSortValues must run before ApplyCurrentLayersToWorkspace so the workspace sees the
        ' new LayerSort order. In the example above the sorts become C=0, A=1, B=2, New=3.
        UpdateSortValues()
        'Need to reorganize the sort order of the data table
        'Only apply sort order when layers are changed
        ApplyCurrentLayersToWorkspace()
    End Sub
    ''' <summary>
    ''' Walks only the direct children of each root category. Each child's position becomes both the
    ''' cell value and its row's LayerSort, so sort values within a category are always 0 to n-1
    ''' with no gaps. AcceptChanges then clears the row states.
    ''' </summary>
    Public Sub UpdateSortValues()
        For Each NextNode As TreeListNode In TreeList_Layer.Nodes
            For nodecnt = 0 To NextNode.Nodes.Count - 1
                NextNode.Nodes(nodecnt).SetValue(cl_LayerSort, nodecnt)
                Dim lr As Workspace_Layers_DS.LayerRow = CType(NextNode.Nodes(nodecnt).Tag, Workspace_Layers_DS.LayerRow)
                lr.LayerSort = nodecnt
            Next
        Next
        WorkspaceLayersDS.AcceptChanges()

    End Sub
    Private Sub tvw_CalcNodeDragImageIndex(sender As Object, e As CalcNodeDragImageIndexEventArgs) Handles TreeList_Layer.CalcNodeDragImageIndex
        'Visual indicator that drop is permitted when drag operation is in progress:
        Dim tl As TreeList = TryCast(sender, TreeList)
        ' The focused node stands in for the dragged node here; image index 1 signals an allowed
        ' drop and -1 shows none.
        If GetDragDropEffect(tl, tl.FocusedNode) = DragDropEffects.None Then
            e.ImageIndex = -1
        Else
            e.ImageIndex = 1
        End If
    End Sub

    Private Sub tvw_CustomDrawNodeCell(sender As Object, e As CustomDrawNodeCellEventArgs) Handles TreeList_Layer.CustomDrawNodeCell
        Dim r As Rectangle = e.Bounds
        Dim lr As Workspace_Layers_DS.LayerRow = CType(e.Node.Tag, Workspace_Layers_DS.LayerRow)

        ' Category rows are drawn bold. Their back colour is forced to the control colour unless
        ' the row is focused or under the mouse, so the normal highlight shows only in those two
        ' cases.
        If e.Node.Level = 0 Then
            'Category Name 
            If e.Node.Focused Then
            Else
                If e.Node Is hovernode Then
                    'Leave highlighted appearance
                Else
                    e.Appearance.BackColor = SystemColors.Control
                End If
            End If
            e.Appearance.FontStyleDelta = FontStyle.Bold

        ElseIf e.Node.Level = 1 Then
            ' The last child of a category is bolded only if its row is attached to a table and
            ' its category is neither color map/animation nor archetype.
            If e.Node Is e.Node.ParentNode.LastNode Then
                'New layer node
                If lr.RowState <> DataRowState.Detached AndAlso lr.LayerCategory <> LayerCategoryEnum.ColorResultsAnimations AndAlso Not lr.LayerCategory = LayerCategoryEnum.Archetype Then
                    e.Appearance.FontStyleDelta = FontStyle.Bold
                End If

            End If

        End If
        ' The 3-pixel downward shift applies to every column but is only used for the gear image
        ' below, which is also moved 6 pixels right. That image appears only on the hovered layer
        ' row, never on categories.
        r.Y += 3
        If e.Column Is cl_Options Then
            If e.Node Is hovernode Then
                If e.Node.Level > 0 Then
                    r.X += 6
                    e.Cache.DrawImage(ImageCollection1.Images(6), r.Location)
                End If
                'Options gear drawing replaced by a mouse click image
            End If
        End If
    End Sub

#Region " Common Layer methods "
    ''' <summary>
    ''' Clears the editable flag on every Standard layer except layerrow and the layer with ID 1.
    ''' The result is that at most one Standard layer (layerrow) stays editable. Rows with a Nothing
    ''' Tag are skipped.
    ''' </summary>
    Private Sub SetOtherLayersNotEditable(layerrow As Workspace_Layers_DS.LayerRow)

        For Each tn As TreeListNode In TreeList_Layer.Nodes.Item(1).Nodes
            Dim lr As Workspace_Layers_DS.LayerRow = CType(tn.Tag, Workspace_Layers_DS.LayerRow)
            If Not (lr Is Nothing OrElse lr.LayerID = 1) Then
                If lr.LayerCategory = LayerCategoryEnum.Standard AndAlso lr.LayerEditable AndAlso Not lr Is layerrow Then
                    lr.LayerEditable = False
                    ' Each changed row is accepted at once, and the cell is updated so the tree
                    ' matches the row.
                    lr.AcceptChanges()
                    tn.SetValue(cl_LayerEditable, lr.LayerEditable)
                End If
            End If
        Next

        WorkspaceLayersDS.AcceptChanges()
    End Sub
#End Region

#Region " Layer Snapshots Methods "
    'The Layer Sets (Layer Presets)
    Private Sub TreeListLayerSet_DoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeList_LayerSet.DoubleClick
        ' A double-click on the capture column does nothing here, because MouseDown has already
        ' handled that column. On any other column the preset is loaded.
        Dim hinfo As TreeListHitInfo = TreeList_LayerSet.CalcHitInfo(e.Location)
        If hinfo.Node Is Nothing Then Exit Sub
        If hinfo.Column Is clCapture Then Exit Sub
        Dim ls As LayerSnapshot = CType(hinfo.Node.GetValue(cl_LayerSnapshotObj), LayerSnapshot)
        ActivateSnapshot(ls)

    End Sub
    Private Sub TreeListLayerSet_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeList_LayerSet.MouseDown
        Dim hinfo As TreeListHitInfo = TreeList_LayerSet.CalcHitInfo(e.Location)
        If hinfo.Node Is Nothing Then Exit Sub
        ' A right click focuses the row before showing the preset menu, so menu commands act on
        ' the clicked preset.
        If e.Button = MouseButtons.Right Then
            TreeList_LayerSet.FocusedNode = hinfo.Node
            mLayerSets.ShowPopup(Cursor.Position)
            Exit Sub
        End If

        Dim ls As LayerSnapshot = CType(hinfo.Node.GetValue(cl_LayerSnapshotObj), LayerSnapshot)

        ' Capture overwrites the preset with the current tree state and refreshes its icon.
        ' CloseEditor ends any in-place edit the click may have started.
        If hinfo.Column Is clCapture Then
            ls.CaptureSnapshot(TreeList_Layer)
            UpdateSnapshotIcon(hinfo.Node)
            TreeList_LayerSet.CloseEditor()  'Scenario may be in edit mode
        ElseIf hinfo.Column Is cl_WSLocation Then
        ElseIf hinfo.Column Is cl_LoadPreset Then
            ActivateSnapshot(ls)
            TreeList_LayerSet.CloseEditor()  ' <scenario may be in edit mode
        ElseIf hinfo.Column Is cl_LinkScenario Then
            ' Only sets PresetLinkClickedFlag; no link change is made in this handler.
            PresetLinkClickedFlag = True
        End If

    End Sub

    ''' <summary>
    ''' PresetLoadInProgress stays True for the whole load, so code that checks it can tell
    ''' preset-driven changes from user clicks. The flag is reset only at the end, so an exception
    ''' partway through leaves it True.
    ''' </summary>
    Private Sub ActivateSnapshot(ByVal Snapshot As LayerSnapshot)
        PresetLoadInProgress = True
        Dim NodeList As List(Of TreeListNode) = TreeList_Layer.GetNodeList()

        For Each tn As TreeListNode In NodeList
            If tn.Level > 0 Then
                Dim lr As Workspace_Layers_DS.LayerRow = CType(tn.Tag, Workspace_Layers_DS.LayerRow)
                ' Item1 of the stored tuple is the visible state and Item2 the editable state.
                ' Editable is skipped for archetype and color map/animation layers, whose editable
                ' cell is kept as Nothing (see AddLayerNode).
                If Snapshot.LayerStatesDict.Keys.Contains(lr.LayerID) Then
                    lr.LayerVisible = Snapshot.LayerStatesDict.Item(lr.LayerID).Item1
                    tn.SetValue(cl_LayerVisible, lr.LayerVisible)
                    If lr.LayerCategory <> LayerCategoryEnum.Archetype And lr.LayerCategory <> LayerCategoryEnum.ColorResultsAnimations Then
                        lr.LayerEditable = Snapshot.LayerStatesDict.Item(lr.LayerID).Item2
                        tn.SetValue(cl_LayerEditable, lr.LayerEditable)
                    End If
                    lr.AcceptChanges()
                Else
                    'Not in LayerPreset (snapshot) - make it not visible and not editable
                    lr.LayerVisible = False
                    tn.SetValue(cl_LayerVisible, False)
                    If lr.LayerCategory <> LayerCategoryEnum.Archetype And lr.LayerCategory <> LayerCategoryEnum.ColorResultsAnimations Then
                        lr.LayerEditable = False
                        tn.SetValue(cl_LayerEditable, False)
                    End If
                End If
            End If
        Next
        ' The dataset-level AcceptChanges also covers rows changed in the else branch, which are
        ' not accepted one by one. The workspace is then redrawn once, after every row is set.
        WorkspaceLayersDS.AcceptChanges()
        ApplyCurrentLayersToWorkspace()
        SetAllNodePencilIcons()
        PresetLoadInProgress = False

    End Sub

#End Region
    ''' <summary>
    ''' A positive ID loads the first preset with that LayerPresetID and returns at once, optionally
    ''' marking its link icon. Zero or a negative ID loads nothing and clears the link icon on every
    ''' preset row. An unknown positive ID changes nothing.
    ''' </summary>
    Public Sub ActivatePresetByID(ByVal PresetID As Integer, Optional ByVal SetLinkIconState As Boolean = False)
        Dim NodeList As List(Of TreeListNode) = TreeList_LayerSet.GetNodeList()
        Dim ls As LayerSnapshot
        For Each tn As TreeListNode In NodeList
            ls = CType(tn.GetValue(cl_LayerSnapshotObj), LayerSnapshot)
            If PresetID > 0 Then
                If ls.LayerPresetID = PresetID Then
                    ActivateSnapshot(ls)
                    If SetLinkIconState Then tn.SetValue(cl_LinkScenario, True)
                    Exit Sub
                End If
            Else
                tn.SetValue(cl_LinkScenario, False)
            End If
        Next
        TreeList_LayerSet.CloseEditor()  'Scenario could be in edit mode
    End Sub
    Private Sub LinkPresetToActiveScenario(ByVal PresetID As Integer)
        ' The ID is stored on the active scenario; 0 means no preset, matching how
        ' ActivatePresetByID treats values of 0 or less.
        ComponentData.ScenarioMgr.ActiveScenario.ScenarioLayerPresetID = PresetID
    End Sub
    Private Sub UnlinkPresetFromActiveScenario()
        ComponentData.ScenarioMgr.ActiveScenario.ScenarioLayerPresetID = 0
    End Sub

    Private Sub TreeListLayer_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeList_Layer.MouseDown
        Dim InfraType As Integer = 0
        Dim hinfo As TreeListHitInfo = TreeList_Layer.CalcHitInfo(e.Location)
        If hinfo.Node Is Nothing Then Exit Sub
        Dim tn As TreeListNode = hinfo.Node
        Dim lr As Workspace_Layers_DS.LayerRow = CType(tn.Tag, Workspace_Layers_DS.LayerRow)
        Dim tic As TreeListColumn = hinfo.Column

        ' The right-click menu changes with the category. Color map/animation rows offer only a
        ' new color map. Other rows offer show/hide and new standard layers, and "from workspace"
        ' is enabled only while the diagram has a selection.
        If e.Button = MouseButtons.Right Then
            TreeList_Layer.FocusedNode = tn
            If lr.LayerCategory = LayerCategoryEnum.ColorResultsAnimations Then
                bbl_ShowHideLayer.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                bbl_NewStandardLayer.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                bbl_NewStandardFromWS.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                bbl_NewColorMap.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                bbl_ShowHideLayer.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                bbl_NewStandardLayer.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                bbl_NewStandardFromWS.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                If FORMWorkspace.DiagramWS.Selection.Count > 0 Then
                    bbl_NewStandardFromWS.Enabled = True
                Else
                    bbl_NewStandardFromWS.Enabled = False
                End If

                bbl_NewColorMap.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If
            mLayer.ShowPopup(Cursor.Position)
            Exit Sub

        ElseIf tic Is cl_Options Then
            If tn.Level = 0 Then Exit Sub
            ShowOptions(tn)
            Exit Sub

        ElseIf tic Is cl_LayerVisible Then
            'Do nothing if node is focused. Otherwise process.
            If tn Is TreeList_Layer.FocusedNode Then Exit Sub
            LayerVisibleClickedFlag = True

        ElseIf tic Is cl_LayerEditable Then
            ' The layer with ID 1 is never toggled for editing from this column.
            If lr.LayerID = 1 Then Exit Sub
            LayerEditableClickedFlag = True

        ElseIf tic Is cl_EditIcon Then 'Allow toggle if Color Map/Animation or OverallStatus even if 'editing' is set readonly for these categories
            ' The edit icon flips the editable cell value directly, even for categories whose
            ' editable column is read-only. Layer 1 and hidden layers are excluded.
            If lr.LayerID = 1 Or lr.LayerVisible = False Then Exit Sub
            LayerEditableClickedFlag = True
            tn.SetValue(cl_LayerEditable, Not tn.GetValue(cl_LayerEditable))
        End If

    End Sub
    Private Sub TreeListLayer_NodeDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeList_Layer.DoubleClick
        'When workspace layers setup is visible, these changes interfere with the first setting change
        If frmWorkspaceLayersSetup IsNot Nothing Then If frmWorkspaceLayersSetup.Visible Then Exit Sub
        ' Double-clicks on categories and on the three toggle columns are ignored, so only the
        ' name and options area opens the options window.
        Dim hinfo As TreeListHitInfo = TreeList_Layer.CalcHitInfo(e.Location)
        If hinfo.Node Is Nothing Then Exit Sub
        If hinfo.Node.Level = 0 Then Exit Sub '' No action for categories
        If hinfo.Column Is cl_LayerEditable Or hinfo.Column Is cl_LayerVisible Or hinfo.Column Is cl_EditIcon Then Exit Sub
        ShowOptions(hinfo.Node)
    End Sub
    Private Sub LaunchGlobalSettings()
        ' Any running workspace animation is asked to cancel before the settings window opens, and
        ' no second copy is opened while one is visible.
        If FORMWorkspace.WSAnimationWorker.IsBusy Then FORMWorkspace.WSAnimationWorker.CancelAsync()

        If GlobalSettingsForm IsNot Nothing Then If GlobalSettingsForm.Visible Then Exit Sub


        GlobalSettingsForm = New WorkspaceLayers_GlobalSettings_Form
        GlobalSettingsForm.MinimizeBox = False
        GlobalSettingsForm.MaximizeBox = False
        GlobalSettingsForm.ControlBox = False
        GlobalSettingsForm.StartPosition = FormStartPosition.Manual
        GlobalSettingsForm.TopMost = False
        GlobalSettingsForm.ShowInTaskbar = False

        ' The window is placed so its right edge meets this control's left edge, with its top
        ' level with pnlLayerGroup.
        GlobalSettingsForm.Top = pnlLayerGroup.PointToScreen(New Point(0, 0)).Y
        GlobalSettingsForm.Left = Me.PointToScreen(New Point(0, 0)).X - GlobalSettingsForm.Width

        GlobalSettingsForm.Show(Me)
    End Sub
    ''' <summary>
    ''' For a layer node, new workspace items are first merged into the layers. The single setup
    ''' form is then created once and reused, sized by category, and loaded with the node. Position
    ''' is set only when the form is hidden, so a form the user has moved stays where it is.
    ''' Choosing a category node hides the form.
    ''' </summary>
    Public Sub ShowOptions(ByVal Node As TreeListNode)
        If FORMWorkspace.WSAnimationWorker.IsBusy Then FORMWorkspace.WSAnimationWorker.CancelAsync()

        If Node.Level > 0 Then
            ' Objects drawn since the layers were loaded join them first (as Reload Nodes), so the
            ' window lists each with its layer style.
            LayerAddOrRemoveItems(True)
            If frmWorkspaceLayersSetup Is Nothing Then
                frmWorkspaceLayersSetup = New Workspace_Layers_Setup_Form
            End If
            frmWorkspaceLayersSetup.FormBorderStyle = FormBorderStyle.SizableToolWindow
            frmWorkspaceLayersSetup.MinimizeBox = False
            frmWorkspaceLayersSetup.MaximizeBox = False
            frmWorkspaceLayersSetup.ControlBox = False
            frmWorkspaceLayersSetup.StartPosition = FormStartPosition.Manual
            frmWorkspaceLayersSetup.TopMost = False
            frmWorkspaceLayersSetup.ShowInTaskbar = False 'Prevent form from showing as separate window in task bar

            Dim lr As Workspace_Layers_DS.LayerRow = CType(Node.Tag, Workspace_Layers_DS.LayerRow)
            ' Color map settings need less room, so that form is 430 high (its minimum height, which
            ' WinForms gives it for 400; Mono kept 400, half hiding Reset Label Locations), not 668.
            If lr.LayerCategory = LayerCategoryEnum.ColorResultsAnimations Then
                frmWorkspaceLayersSetup.Height = 430
            Else
                frmWorkspaceLayersSetup.Height = 668
            End If

            If frmWorkspaceLayersSetup.Visible Then

            Else
                If lr.LayerCategory = LayerCategoryEnum.ColorResultsAnimations Then
                    'Place top of form near color map layers
                    frmWorkspaceLayersSetup.Top = Me.PointToScreen(New Point(0, pnlLayerGroup.Top)).Y + 50
                Else
                    ' Non-color-map layers align the form's bottom with this control's bottom:
                    ' screen bottom Y minus 668 gives the top.
                    frmWorkspaceLayersSetup.Top = Me.PointToScreen(New Point(0, Me.ClientSize.Height)).Y - frmWorkspaceLayersSetup.Height
                End If

                frmWorkspaceLayersSetup.Left = Me.PointToScreen(New Point(0, 0)).X - frmWorkspaceLayersSetup.Width
                frmWorkspaceLayersSetup.Show(Me)
            End If

            ' SettingsLoad runs even when the form was already visible, so clicking another layer
            ' retargets the open form.
            frmWorkspaceLayersSetup.SettingsLoad(Node)
        ElseIf frmWorkspaceLayersSetup Is Nothing Then
        Else
            'Closed when category selected
            frmWorkspaceLayersSetup.Hide()

        End If

    End Sub
    ''' <summary>
    ''' Mode 1 shows the layer with ID 1. Mode 2 looks for the layer named "[Imported Visual Report
    ''' Parameters]". If none is found, the ID 1 layer recorded during the scan is used instead; the
    ''' loop runs to the end in that case, so that layer is always seen if it exists.
    ''' </summary>
    Friend Sub ShowLayerOptionsFromVR(ShowMode As Integer)
        'Show options for layer called by VR
        '1=Show selected layer 2=Show imported VR layer
        Dim NodeColl As List(Of TreeListNode) = TreeList_Layer.GetNodeList
        Dim VRNode As TreeListNode
        Dim CMNode As TreeListNode
        For Each tn As TreeListNode In NodeColl
            If tn.Level > 0 Then
                Dim lr As Workspace_Layers_DS.LayerRow = CType(tn.Tag, Workspace_Layers_DS.LayerRow)
                If ShowMode = 1 And lr.LayerID = 1 Then
                    VRNode = tn
                    CMNode = tn
                    Exit For
                Else
                    If lr.LayerID = 1 Then
                        CMNode = tn
                    Else
                        If ShowMode = 2 And lr.LayerName = "[Imported Visual Report Parameters]" Then
                            VRNode = tn
                            Exit For
                        End If
                    End If
                End If
            End If
        Next
        If VRNode Is Nothing Then VRNode = CMNode
        ' The import info flyout is shown before focusing and opening the options.
        If CanShowLayersImportFlyout = True Then ShowImportInfoFlyout()

        TreeList_Layer.FocusedNode = VRNode
        ShowOptions(VRNode)

    End Sub

    ''' <summary>
    ''' Clearing both hover references makes the next MouseMove treat any node as new and repaint.
    ''' It also keeps a row from staying highlighted after the pointer leaves.
    ''' </summary>
    Private Sub TreeListLayer_MouseLeave(sender As Object, e As EventArgs) Handles TreeList_Layer.MouseLeave
        'When grid is smaller in height, the selected node stays highlighted when mouse is moved to options area
        'Insure that only one node highlighted at a time
        hovernode = Nothing
        PreviousHoverNode = Nothing
        SetAllNodePencilIcons()
        TreeList_Layer.PerformLayout()

    End Sub

    ''' <summary>
    ''' Tracks the hovered node for the custom drawing and the toggle handlers, picks a hand cursor
    ''' over clickable cells, and refreshes the pencil icons. A hovered Standard layer that is not
    ''' editable gets icon 3.
    ''' </summary>
    Private Sub TreeListLayer_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeList_Layer.MouseMove
        Dim hinfo As TreeListHitInfo = TreeList_Layer.CalcHitInfo(e.Location)
        If hinfo.Node Is Nothing Then
            hovernode = Nothing
            PreviousHoverNode = Nothing
            Cursor = Cursors.Default
            Exit Sub
        Else
            hovernode = hinfo.Node
            'Leave highlighted for now
        End If
        ' And evaluates both sides, but Node is known to be non-null here, so the Level test is
        ' safe.
        If hinfo.Column Is cl_Options And hinfo.Node.Level > 0 Then
            Cursor = Cursors.Hand
        ElseIf (hinfo.Node.GetValue(clLayerName) = LayerCategoryEnum.ColorResultsAnimations OrElse Not hinfo.Node.GetValue(cl_LayerVisible)) And hinfo.Column Is cl_LayerEditable Then
            Cursor = Cursors.Default
        ElseIf (hinfo.Column Is cl_LayerEditable Or hinfo.Column Is cl_LayerVisible) And hinfo.Node.GetValue(hinfo.Column) IsNot Nothing Then
            Cursor = Cursors.Hand
        Else
            Cursor = Cursors.Default
        End If

        SetAllNodePencilIcons()
        Dim lr As Workspace_Layers_DS.LayerRow = CType(hovernode.Tag, Workspace_Layers_DS.LayerRow)
        If hovernode.Level > 0 AndAlso lr.LayerCategory = LayerCategoryEnum.Standard AndAlso Not hovernode.GetValue(cl_LayerEditable) Then
            'Set before mouse move is processed
            SetNodePencilIcon(hovernode, 3)
        End If

        ' Repainting only when the hovered node changes avoids redrawing the whole tree on every
        ' mouse move.
        If hovernode IsNot PreviousHoverNode Then
            TreeList_Layer.Invalidate()
        End If

        PreviousHoverNode = hinfo.Node
    End Sub

    Private Sub BarButtonItem6_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem6.ItemClick
        LoadNodes()
    End Sub
    ''' <summary>
    ''' Standard layers go under root node 1 with no state image. All other categories go under root
    ''' node 0, with the category's enum value used as the state image index.
    ''' </summary>
    Friend Function AddLayerNode(ID As Integer, Sort As Integer, Category As LayerCategoryEnum, Name As String, Visible As Boolean, Editable As Boolean) As TreeListNode
        Dim tn As TreeListNode
        If Category = LayerCategoryEnum.Standard Then
            tn = TreeList_Layer.Nodes.Item(1).Nodes.Add()
            tn.ImageIndex = -1
            tn.SelectImageIndex = -1
            tn.StateImageIndex = -1
        Else
            tn = TreeList_Layer.Nodes.Item(0).Nodes.Add()
            tn.ImageIndex = -1
            tn.SelectImageIndex = -1
            tn.StateImageIndex = Category
        End If
        tn.SetValue(cl_LayerID, ID)
        tn.SetValue(cl_Layer, Name)
        tn.SetValue(cl_LayerCategory, Category)
        ' Only Standard layers store an editable value; other categories keep Nothing so their
        ' icon logic can tell them apart.
        Select Case Category
            Case LayerCategoryEnum.Standard
                tn.SetValue(cl_LayerEditable, Editable)
            Case Else   'an unsaved layer must set cl_LayerEditable to Nothing for ConditionalChangeImageProperties to set image properly.
                tn.SetValue(cl_LayerEditable, Nothing)
        End Select
        tn.SetValue(cl_LayerSort, Sort)
        tn.SetValue(cl_LayerVisible, Visible)
        tn.SetValue(cl_Options, "")
        ' The new node is moved to index 0 of its category, so it appears first and the category's
        ' last node stays last.
        TreeList_Layer.MoveNode(tn, tn.ParentNode, False, 0)
        TreeList_Layer.ExpandAll()
        SetNodePencilIcon(tn, 1)
        Return tn

    End Function


End Class
