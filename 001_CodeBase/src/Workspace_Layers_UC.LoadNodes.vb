' Builds and maintains the layer tree from the Layer table and reacts when the user focuses or
' edits its cells. Each layer node's Tag holds its LayerRow, and the handlers use it to write
' changes back and accept them at once. LoadNodes sets NodesLoading so CellValueChanged ignores
' values written while nodes are rebuilt. It also makes sure layer ID 1, the all-objects layer,
' exists and sits last in its category. EnableToolbarItems works out the toolbar buttons from the
' focused node's level, parent and position. In that parent it stops the last node being renamed
' or deleted, and in the second top-level node it stops anything moving past the last node.
Partial Public Class Workspace_Layers_UC
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region "Layer Management"

    Sub LoadNodes()
        Dim nodealllayers As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim alllayersrow As Workspace_Layers_DS.LayerRow = Nothing
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim layerstreelistnode As DevExpress.XtraTreeList.Nodes.TreeListNode

        'If the setup form is open, then close it before reloading the layer nodes in the background. Setup form will automatically open if needed when layer settings or options are selected.
        If frmWorkspaceLayersSetup Is Nothing Then
        Else
            frmWorkspaceLayersSetup.Close()
            frmWorkspaceLayersSetup = Nothing
        End If

        ' Must be set before any node is added and cleared again at the end; while True,
        ' CellValueChanged exits at once and EnableToolbarItems shows the fallback show/hide and
        ' edit icons.
        NodesLoading = True

        ' Only the children are cleared; the top-level category nodes stay, and AddLayerNode
        ' refills them.
        For Each node In TreeList_Layer.Nodes
            node.Nodes.Clear()
        Next

        ' Each added node goes to the top of its category, so rows are added in descending
        ' LayerSort order for the tree to read in the stored sort (0 at the top).
        Dim layerrows() As Data.DataRow = WorkspaceLayersDS.Layer.Select("", "layersort desc")
        For index = 0 To layerrows.Length - 1
            Dim layerrow As Workspace_Layers_DS.LayerRow = layerrows(index)
            ' The all-objects layer is forced to the Standard category, its fixed name and
            ' editable on both the node and the row, so stored values can never rename,
            ' recategorise or lock it.
            If layerrow.LayerID = 1 Then 'all objects layer
                layerstreelistnode = AddLayerNode(layerrow.LayerID, layerrow.LayerSort, LayerCategoryEnum.Standard, "[All Objects Layer]", layerrow.LayerVisible, True)
                layerrow.LayerCategory = LayerCategoryEnum.Standard
                layerrow.LayerName = "[All Objects Layer]"
                layerrow.LayerEditable = True
            Else
                layerstreelistnode = AddLayerNode(layerrow.LayerID, layerrow.LayerSort, layerrow.LayerCategory, layerrow.LayerName, layerrow.LayerVisible, layerrow.LayerEditable)
            End If

            ' Every handler in this class reaches the layer's data through this Tag, so a layer
            ' node without it would be treated as empty or fail.
            layerstreelistnode.Tag = layerrow

            ' Kept so the all-objects node can be moved to the bottom after the loop, once every
            ' sibling has been added.
            If layerrow.LayerID = 1 Then
                nodealllayers = layerstreelistnode
                alllayersrow = layerrow
            End If


        Next

        ' The all-objects layer is always needed: if the table held no row with LayerID 1, a new
        ' Standard, visible and editable layer is inserted and given a node of its own.
        If alllayersrow Is Nothing Then
            'create a layer named "[All Objects Layer]"
            alllayersrow = LayerInsert("[All Objects Layer]", LayerCategoryEnum.Standard, True, True, False, False, False)
            nodealllayers = AddLayerNode(alllayersrow.LayerID, alllayersrow.LayerSort, alllayersrow.LayerCategory, alllayersrow.LayerName, alllayersrow.LayerVisible, alllayersrow.LayerEditable)
            nodealllayers.Tag = alllayersrow
        End If

        'put the "all objects layer" at the bottom
        If nodealllayers Is nodealllayers.ParentNode.LastNode Then
            'do nothing, all objects layer is already at the bottom
        Else
            ' Index Count - 1 is the last slot; with five siblings the node moves to index 4,
            ' where the toolbar rules later treat the last child as the all-objects layer.
            TreeList_Layer.MoveNode(nodealllayers, nodealllayers.ParentNode, False, nodealllayers.ParentNode.Nodes.Count - 1)
        End If

        LayerAddOrRemoveItems(True, -1)

        UpdateColorMapWarningIcon()
        SetAllNodePencilIcons()

        ' Commits any value still held in the cell editor, so the tree shows the rebuilt rows.
        TreeList_Layer.PostEditor()

        ' Snapshot icons in the layer-set tree are refreshed last, once the layer tree has been
        ' rebuilt.
        For Each layerstreelistnodeset As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_LayerSet.Nodes
            If layerstreelistnodeset Is Nothing Then
            Else
                UpdateSnapshotIcon(layerstreelistnodeset)
            End If
        Next

        NodesLoading = False

    End Sub

    Private Sub TreeListLayer_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeList_Layer.FocusedNodeChanged

        If frmWorkspaceLayersSetup Is Nothing Then
        Else
            ' A hidden setup form is left alone; it only follows the focus while it is on screen.
            If frmWorkspaceLayersSetup.Visible Then
                Dim layerrow As Workspace_Layers_DS.LayerRow = e.Node.Tag
                ' The form is 430 high for category 1 and 668 for every other category, and it
                ' then reloads its settings from the newly focused node.
                If layerrow.LayerCategory = 1 Then
                    frmWorkspaceLayersSetup.Height = 430
                Else
                    frmWorkspaceLayersSetup.Height = 668
                End If

                frmWorkspaceLayersSetup.SettingsLoad(e.Node)
            End If
        End If

        EnableToolbarItems()

    End Sub

    Private Sub TreeListLayer_BeforeFocusNode(sender As Object, e As DevExpress.XtraTreeList.BeforeFocusNodeEventArgs) Handles TreeList_Layer.BeforeFocusNode
        ' A click on the visible or editable column sets one of these flags just before focus
        ' moves; only one flag is handled per call, and it is cleared whatever the node level is.
        If LayerVisibleClickedFlag = True Then 'If the visible column has been clicked on, then cancel focusing on it in the treelist.
            ' Level 0 nodes are the category headers; only layer nodes have their focus cancelled
            ' and their visibility toggled, so the click changes the layer without moving the
            ' selection.
            If e.Node.Level > 0 Then
                e.CanFocus = False
                Dim layerrow As Workspace_Layers_DS.LayerRow = e.Node.Tag
                layerrow.LayerVisible = Not layerrow.LayerVisible
                e.Node.SetValue(cl_LayerVisible, layerrow.LayerVisible)
                ' Accepting at once keeps the DataSet with no pending changes, matching the
                ' AcceptChanges calls in the other handlers.
                WorkspaceLayersDS.AcceptChanges()
            End If
            LayerVisibleClickedFlag = False
        ElseIf LayerEditableClickedFlag = True Then
            If e.Node.Level > 0 Then
                e.CanFocus = False
            End If
            LayerEditableClickedFlag = False
        End If

    End Sub

    ''' <summary>
    ''' Turns off every visible colour-results layer under the first top-level node except the one
    ''' passed in, so the newly shown colour map is the only one left on.
    ''' </summary>
    Private Sub ColorMapLayerVisibilityCheck(layerrow As Workspace_Layers_DS.LayerRow)
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Layer.Nodes.FirstNode.Nodes
            Dim layerrowtemp As Workspace_Layers_DS.LayerRow = node.Tag
            If layerrowtemp Is Nothing Then
            Else
                If (layerrowtemp.LayerCategory = LayerCategoryEnum.ColorResultsAnimations) Or (layerrowtemp.LayerCategory = LayerCategoryEnum.ColorResultsAnimations) Then
                    If layerrowtemp.LayerVisible = True Then
                        If layerrowtemp Is layerrow Then
                            'don't turn this off, it is the color map still being shown
                        Else
                            layerrowtemp.LayerVisible = False
                            node.SetValue(cl_LayerVisible, layerrowtemp.LayerVisible)
                        End If
                    End If
                End If
            End If
        Next
        ' A single AcceptChanges after the loop commits all the visibility changes made above.
        WorkspaceLayersDS.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Shows the animation bar as soon as one visible layer under the first top-level node has anim
    ''' colour-map info, output exists and the analysis is transient; otherwise the bar is hidden
    ''' after the loop.
    ''' </summary>
    Friend Sub AnimLayerVisibleCheck()
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Layer.Nodes.FirstNode.Nodes
            Dim layerrow As Workspace_Layers_DS.LayerRow = node.Tag
            If layerrow Is Nothing Then
            Else
                If layerrow.LayerVisible = True Then
                    ' Layers without an entry in ColorMapInfoByLayer are skipped, so plain layers
                    ' never show the bar.
                    If ColorMapInfoByLayer.Keys.Contains(CInt(node.GetValue(cl_LayerID))) Then
                        Dim cmi As Graphics.ColorMapInfo = ColorMapInfoByLayer(CInt(node.GetValue(cl_LayerID)))
                        If cmi.IsAnimLayer And ComponentData.OutputData.IsThereOutput Then
                            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                                FORMWorkspace.BAR_Animation.Visible = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Next
        FORMWorkspace.BAR_Animation.Visible = False
    End Sub

    ''' <summary>
    ''' Every button is first disabled, then turned back on by rule, so a state left over from an
    ''' earlier focus or analysis never lingers.
    ''' </summary>
    Sub EnableToolbarItems()
        'These are disabled so that new analysis would reset the buttons to not be selectable.
        bbl_CollapseExpandLayers.Enabled = False
        bbl_CollapseTree.Enabled = False
        bbl_DeleteLayer.Enabled = False
        bbl_DuplicateLayer.Enabled = False
        bbl_EditLayer.Enabled = False
        bbl_MoveLayerDown.Enabled = False
        bbl_MoveLayerUp.Enabled = False
        bbl_NewLayer.Enabled = False
        bbl_RenameLayer.Enabled = False
        bbl_Settings.Enabled = False
        bbl_ShowAllPipesAndJunctions.Enabled = False
        bbl_ShowHideLayer.Enabled = False

        ' New, collapse/expand and collapse-tree need no focused layer, so they are always
        ' enabled.
        bbl_NewLayer.Enabled = True
        bbl_CollapseExpandLayers.Enabled = True
        bbl_CollapseTree.Enabled = True

        If TreeList_Layer.FocusedNode Is Nothing Then
        Else
            Select Case TreeList_Layer.FocusedNode.Level
                Case 0
                    'do nothing
                Case Else
                    bbl_RenameLayer.Enabled = True

                    ' Children of the first top-level node can always be deleted and edited; in
                    ' other parents the last child is protected.
                    If TreeList_Layer.FocusedNode.ParentNode Is TreeList_Layer.Nodes.Item(0) Then
                        'root all layers node
                        bbl_DeleteLayer.Enabled = True
                        bbl_EditLayer.Enabled = True
                    Else
                        'child layer node
                        If TreeList_Layer.FocusedNode Is TreeList_Layer.FocusedNode.ParentNode.LastNode Then
                            'last node of child layers
                            bbl_DeleteLayer.Enabled = False
                            bbl_EditLayer.Enabled = False
                            bbl_RenameLayer.Enabled = False 'don't allow rename for ALO.
                        Else
                            ' Delete and edit need at least one other layer in the same parent.
                            If TreeList_Layer.FocusedNode.ParentNode.Nodes.Count > 1 Then
                                bbl_DeleteLayer.Enabled = True
                                bbl_EditLayer.Enabled = True
                            Else
                                bbl_DeleteLayer.Enabled = False 'can't delete if there is only one layer
                                bbl_EditLayer.Enabled = False
                            End If
                        End If
                    End If

                    bbl_DuplicateLayer.Enabled = True
                    bbl_Settings.Enabled = True
                    bbl_MoveLayerDown.Enabled = True
                    bbl_MoveLayerUp.Enabled = True
                    ' Example in the second top-level node with children A, B, C and the
                    ' all-objects layer: A cannot move up, C cannot move down, and the all-objects
                    ' layer can move neither way.
                    If TreeList_Layer.FocusedNode Is TreeList_Layer.FocusedNode.ParentNode.Nodes.FirstNode Then bbl_MoveLayerUp.Enabled = False
                    If TreeList_Layer.FocusedNode Is TreeList_Layer.FocusedNode.ParentNode.Nodes.LastNode Then bbl_MoveLayerDown.Enabled = False
                    If TreeList_Layer.FocusedNode Is TreeList_Layer.FocusedNode.ParentNode.Nodes.LastNode And TreeList_Layer.FocusedNode.ParentNode Is TreeList_Layer.Nodes.Item(1) Then bbl_MoveLayerUp.Enabled = False 'Do not allow movement of the last node in the second level of the tree list in layer set.
                    If TreeList_Layer.FocusedNode.NextNode Is TreeList_Layer.FocusedNode.ParentNode.Nodes.LastNode And TreeList_Layer.FocusedNode.ParentNode Is TreeList_Layer.Nodes.Item(1) Then bbl_MoveLayerDown.Enabled = False

                    bbl_ShowHideLayer.Enabled = True
            End Select
        End If
        'This is to update the visibility icon status.
        If Not ImageCollection1 Is Nothing Then
            If ImageCollection1.Images.Count > 0 Then
                ' NodesLoading forces the second image of each pair, because standard-layer
                ' visibility and editability are not settled while nodes are being rebuilt.
                If NodesLoading = False AndAlso IsAnyStandardLayerVisible() = True Then 'This method of node visibility change is used because if the root node is not visible, then the children will all say they are not visible.
                    bbl_ShowHideLayer.ImageOptions.Image = ImageCollection1.Images(7)
                Else
                    bbl_ShowHideLayer.ImageOptions.Image = ImageCollection1.Images(8)
                End If

                If NodesLoading = False AndAlso IsAnyStandardLayerEditable() = True Then
                    bbl_EditLayer.ImageOptions.Image = ImageCollection1.Images(9)
                Else
                    bbl_EditLayer.ImageOptions.Image = ImageCollection1.Images(10)
                End If
            End If
        End If
    End Sub

    Private Sub TreeListLayer_CellValueChanged(sender As Object, e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles TreeList_Layer.CellValueChanged
        If NodesLoading Then Exit Sub
        ' The row is looked up by the LayerID cell value rather than the Tag.
        Dim layerrow As Workspace_Layers_DS.LayerRow = WorkspaceLayersDS.Layer.FindByLayerID(CInt(e.Node.GetValue(cl_LayerID)))
        Select Case e.Column.Name
            Case cl_Layer.Name

            Case cl_LayerCategory.Name
                'do nothing.  do not allow change of this column.

            Case cl_LayerEditable.Name
                ' The all-objects layer and any non-Standard layer keep their editable flag, and
                ' this early exit also skips marking the model unsaved.
                If layerrow.LayerID = 1 Or layerrow.LayerCategory <> LayerCategoryEnum.Standard Then Exit Sub 'do not allow editing of all objects layer as it needs edit ability.
                If e.Value = True Then
                    layerrow.LayerEditable = True
                    ' Pencil icon 1 marks an editable layer and 3 a locked one.
                    SetNodePencilIcon(e.Node, 1)
                ElseIf e.Value = False Then
                    layerrow.LayerEditable = False
                    SetNodePencilIcon(e.Node, 3)
                End If
                layerrow.AcceptChanges()
                If frmWorkspaceLayersSetup Is Nothing Then
                Else
                End If

            Case cl_LayerID.Name
                'do nothing

            Case cl_LayerSort.Name
                'do nothing

            Case cl_LayerVisible.Name
                ' A running workspace animation is cancelled before visibility changes, so it does
                ' not go on drawing the old set of layers.
                If FORMWorkspace.WSAnimationWorker.IsBusy Then FORMWorkspace.WSAnimationWorker.CancelAsync()

                If e.Value = True Then
                    ' Showing a colour-results layer first hides any other one.
                    If layerrow.LayerCategory = LayerCategoryEnum.ColorResultsAnimations Or layerrow.LayerCategory = LayerCategoryEnum.ColorResultsAnimations Then ColorMapLayerVisibilityCheck(layerrow)
                    layerrow.LayerVisible = True
                ElseIf e.Value = False Then
                    layerrow.LayerVisible = False
                    ' A hidden layer is also made non-editable, and the cell and pencil icon are
                    ' updated to match.
                    layerrow.LayerEditable = False
                    e.Node.SetValue(cl_LayerEditable, layerrow.LayerEditable)
                    SetNodePencilIcon(e.Node, 3)
                End If

                layerrow.AcceptChanges()

                'if there is not any standard layer visible, then it will be turned off for all layers.
                If IsAnyStandardLayerVisible() = False Then

                    ' When no standard layer is left visible, every layer under the first
                    ' top-level node is switched off in both the rows and the cells.
                    For Each layerstreelistnode As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Layer.Nodes.FirstNode.Nodes
                        Dim layerrowtemp As Workspace_Layers_DS.LayerRow = layerstreelistnode.Tag
                        If layerrowtemp Is Nothing Then
                        Else
                            layerrowtemp.LayerVisible = False
                            layerstreelistnode.SetValue(cl_LayerVisible, layerrowtemp.LayerVisible)
                            layerrowtemp.AcceptChanges()
                        End If
                    Next

                End If

                ' During a preset load the workspace is not redrawn for each cell change.
                If PresetLoadInProgress = False Then ApplyCurrentLayersToWorkspace()

            Case cl_Options.Name
                'do nothing
        End Select
        ' Any handled cell change marks a saved model as unsaved, but with the flag that keeps the
        ' existing output.
        If ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved And NodesLoading = False Then ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

    End Sub

    ''' <summary>
    ''' Posting the editor commits the checkbox value at once, so CellValueChanged runs on the click
    ''' itself rather than when focus leaves the cell.
    ''' </summary>
    Private Sub chkLayerVisible_EditValueChanged(sender As Object, e As EventArgs) Handles chkLayerVisible.EditValueChanged
        'for displaying checkboxes.
        TreeList_Layer.PostEditor()
        EnableToolbarItems()
    End Sub

    Private Sub chkLayerSet_EditValueChanged(sender As Object, e As EventArgs) Handles treelistLayerSet_LinkScenario.EditValueChanged
        'for displaying checkboxes
        TreeList_LayerSet.PostEditor()
    End Sub

    Private Sub TreeListLayer_GetPreviewText(sender As Object, e As DevExpress.XtraTreeList.GetPreviewTextEventArgs) Handles TreeList_Layer.GetPreviewText
    End Sub

    ''' <summary>
    ''' Returns the ID of the first visible colour-results layer in table order, or -1 when none is
    ''' visible.
    ''' </summary>
    Friend Function CurrentColorMapLayerID() As Integer
        For Each layerrow As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Rows
            If layerrow.LayerCategory = LayerCategoryEnum.ColorResultsAnimations AndAlso layerrow.LayerVisible = True Then
                Return layerrow.LayerID
            End If
        Next
        Return -1
    End Function

#End Region

End Class
