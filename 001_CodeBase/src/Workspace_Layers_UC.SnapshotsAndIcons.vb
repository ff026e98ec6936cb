' Drives two DevExpress tree lists: the preset (snapshot) list and the layer list. For presets it
' builds the rows from LayerSnapshotList, supplies cell tooltips, sets icons, and keeps at most
' one preset linked to the active scenario. For layers it sets warning and pencil icons and
' switches visibility in bulk. Bulk visibility changes go in order: write the LayerRow held in
' each node's Tag, mirror it into the cells, call AcceptChanges, then
' ApplyCurrentLayersToWorkspace. PresetLinkClickedFlag ties BeforeFocusNode to CellValueChanged,
' so a flagged click toggles the link cell instead of moving focus.
Imports DevExpress.Utils
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.ViewInfo
Partial Public Class Workspace_Layers_UC
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Builds a single-item SuperToolTip for the preset cell under the mouse. Columns not matched
    ''' by the Select Case leave tooltipStr empty, so no tooltip is shown for them.
    ''' </summary>
    Private Sub TreeList_LayerSet_ToolTipController_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles TreeList_LayerSet_TooltipController.GetActiveObjectInfo
        If e.SelectedControl IsNot Me.TreeList_LayerSet Then Exit Sub

        Dim tooltipStr As String
        Dim thisHitInfo As TreeListHitInfo = TreeList_LayerSet.CalcHitInfo(e.ControlMousePosition)
        ' This cell info object also becomes the tooltip's identity object, so each node and
        ' column pair counts as a separate tooltip target.
        Dim Info As Object = New TreeListCellToolTipInfo(thisHitInfo.Node, thisHitInfo.Column, Nothing)
        If Info.Node Is Nothing Then Exit Sub
        If thisHitInfo.Column Is Nothing Then Exit Sub

        Select Case thisHitInfo.Column.Name
            Case cl_WSLocation.Name
                If thisHitInfo.Node.GetValue(cl_WSLocation) Then
                    tooltipStr = "Workspace View Movement Enabled"
                Else
                    tooltipStr = "Workspace View Movement Disabled"
                End If
            Case clCapture.Name
                tooltipStr = "Update Layer Preset"
            Case cl_LinkScenario.Name
                ' The link text names the action a click would take, so a checked cell offers
                ' "Unlink". The location text instead reports the current state.
                If thisHitInfo.Node.GetValue(cl_LinkScenario) Then
                    tooltipStr = "Unlink Preset From Active Scenario"
                Else
                    tooltipStr = "Link Preset to Active Scenario"
                End If
            Case cl_LoadPreset.Name
                tooltipStr = "Load Layer Preset"
        End Select
        ' Other columns, such as the preset name, get no tooltip.
        If tooltipStr Is Nothing Then Exit Sub

        Dim stt As New SuperToolTip()
        Dim item As New ToolTipItem()
        item.Text = tooltipStr
        stt.Items.Add(item)
        stt.MaxWidth = 450

        Dim tooltipInfo As New ToolTipControlInfo(Info, "")
        tooltipInfo.SuperTip = stt
        tooltipInfo.ToolTipType = ToolTipType.SuperTip
        e.Info = tooltipInfo
    End Sub

    ''' <summary>
    ''' Posting and then closing the editor commits each toggle to the node right away, instead of
    ''' waiting until the cell loses focus.
    ''' </summary>
    Private Sub Toggle_WSMovement_EditValueChanged(sender As Object, e As EventArgs) Handles Toggle_WSMovement.EditValueChanged
        TreeList_LayerSet.PostEditor()
        TreeList_LayerSet.CloseEditor()
    End Sub

    ''' <summary>
    ''' Rebuilds every preset row under TreeList_LayerSet_RootNode. The array order must match the
    ''' column order: the LayerSnapshot object goes in the column later read through
    ''' cl_LayerSnapshotObj, and UseWorkspaceLocation goes in cl_WSLocation.
    ''' </summary>
    Friend Sub FillSnapshotTreeList()
        TreeList_LayerSet.Nodes.Clear()

        For Each Snapshot As LayerSnapshot In LayerSnapshotList
            TreeList_LayerSet.AppendNode(New Object() {Snapshot.LayerSnapshotName,
                                                       Nothing,
                                                       Nothing,
                                                       Snapshot,
                                                       Snapshot.UseWorkspaceLocation,
                                                       Nothing},
                                         TreeList_LayerSet_RootNode)
        Next
    End Sub

    ''' <summary>
    ''' Scans only the direct children of layer node ID 0 whose category is ColorResultsAnimations.
    ''' It sets image index 13 when the layer's color map cannot currently be shown, and -1 (no
    ''' image) when it can. Layers with no ColorMapInfo entry get 13.
    ''' </summary>
    Friend Sub UpdateColorMapWarningIcon()
        Dim TreeList_Root As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeList_Layer.FindNodeByID(0)
        For Each TreeList_Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Root.Nodes
            Dim LayerRow As Workspace_Layers_DS.LayerRow = WorkspaceLayersDS.Layer.FindByLayerID(TreeList_Node.GetValue(cl_LayerID))
            If LayerRow.LayerCategory = LayerCategoryEnum.ColorResultsAnimations Then
                If Not (ColorMapInfoByLayer.ContainsKey(LayerRow.LayerID)) Then
                    TreeList_Node.ImageIndex = 13
                    TreeList_Node.SelectImageIndex = 13
                Else
                    Dim ColorMapInfo As ColorMapInfo = ColorMapInfoByLayer.Item(LayerRow.LayerID)
                    Dim ParamGroup As OutputParamGroupEnum = ColorMapInfo.Group
                    Dim OutputParam As COutputParam
                    If Not ColorMapInfo.IsAnimLayer Then
                        If ParamGroup = OutputParamGroupEnum.paramGroupPipe Then
                            OutputParam = PipeOutputParams(ColorMapInfo.ParamID)
                        ElseIf ParamGroup = OutputParamGroupEnum.paramGroupPipeTransient Then
                            ' Transient parameter IDs may be stored as negatives, so the absolute
                            ' value is used as the lookup key.
                            OutputParam = PipeTransOutputParams(Math.Abs(ColorMapInfo.ParamID))
                        End If
                        ' A pipe parameter is flagged when it is not an input type and there is no
                        ' output. Because Or covers the whole expression, a parameter of either
                        ' group whose English header contains "Heat" is also flagged when heat
                        ' transfer is not modeled.
                        If ((ParamGroup = OutputParamGroupEnum.paramGroupPipe) AndAlso ((Not OutputParam.InputType) And Not (OutputData.IsThereOutput))) Or (OutputParam.HeaderTextENGLISH.Contains("Heat") And Not IsHeatTransferModeled()) Then
                            TreeList_Node.ImageIndex = 13
                            TreeList_Node.SelectImageIndex = 13
                        ElseIf ParamGroup = OutputParamGroupEnum.paramGroupPipeTransient AndAlso ((FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady) Or ((Not OutputParam.InputType) And Not (OutputData.IsThereOutput))) Then
                            TreeList_Node.ImageIndex = 13
                            TreeList_Node.SelectImageIndex = 13
                        Else
                            TreeList_Node.ImageIndex = -1
                            TreeList_Node.SelectImageIndex = -1
                        End If
                    Else
                        ' Animation layers need existing output and a transient water hammer
                        ' analysis. If either is missing, the layer gets index 13.
                        If (Not OutputData.IsThereOutput) OrElse Not (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
                            TreeList_Node.ImageIndex = 13
                            TreeList_Node.SelectImageIndex = 13
                        Else
                            TreeList_Node.ImageIndex = -1
                            TreeList_Node.SelectImageIndex = -1
                        End If
                    End If
                    TreeList_Layer.PostEditor()
                    TreeList_Layer.CloseEditor()
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Gives a preset node image 1 if any layer it stores is a ColorResultsAnimations layer whose
    ''' state tuple has Item1 True. Otherwise the node gets 0. The scan stops at the first match.
    ''' Level 0 nodes are skipped because only deeper nodes carry a LayerRow in Tag.
    ''' </summary>
    Friend Sub UpdateSnapshotIcon(SnapshotNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim LayerNodeList As List(Of DevExpress.XtraTreeList.Nodes.TreeListNode) = TreeList_Layer.GetNodeList
        Dim Snapshot As LayerSnapshot = SnapshotNode.GetValue(cl_LayerSnapshotObj)
        Dim ImageIndex As Integer = 0
        For Each LayerNode As DevExpress.XtraTreeList.Nodes.TreeListNode In LayerNodeList
            If LayerNode.Level > 0 Then
                Dim LayerRow As Workspace_Layers_DS.LayerRow = LayerNode.Tag
                If Snapshot.LayerStatesDict.Keys.Contains(LayerRow.LayerID) Then
                    If LayerRow.LayerCategory = LayerCategoryEnum.ColorResultsAnimations AndAlso Snapshot.LayerStatesDict(LayerRow.LayerID).Item1 Then
                        ImageIndex = 1
                        Exit For
                    ElseIf LayerRow.LayerCategory = LayerCategoryEnum.layerCatHyperlink AndAlso Snapshot.LayerStatesDict(LayerRow.LayerID).Item1 Then
                    End If
                End If
            End If
        Next
        SnapshotNode.ImageIndex = ImageIndex
        SnapshotNode.SelectImageIndex = ImageIndex
    End Sub

    Private Sub TabTop_Resize(sender As Object, e As EventArgs) Handles TabTop.Resize
        ' Changing Height raises Resize again. ResizeFlag blocks that re-entry so the snap runs
        ' once per user resize.
        If ResizeFlag Then Exit Sub
        ResizeFlag = True

        If Not LoadFlag Then
            ' Snaps the height to the nearest multiple of 25. Example: 137 leaves remainder 12, so
            ' the height becomes 125. 138 leaves 13, so it grows by 12 to 150.
            If TabTop.Height Mod 25 <> 0 Then
                If TabTop.Height Mod 25 < 12.5 Then
                    TabTop.Height -= TabTop.Height Mod 25
                Else
                    TabTop.Height += (25 - (TabTop.Height Mod 25))
                End If
            End If
        End If

        ResizeFlag = False
    End Sub

    ''' <summary>
    ''' Opens the options for the first visible ColorResultsAnimations layer in node-list order. If
    ''' there is none, nothing happens.
    ''' </summary>
    Friend Sub OpenColorMapSetupFromLegendDoubleClick()
        Dim TreeList_LayerList As List(Of TreeListNode) = TreeList_Layer.GetNodeList
        For Each ListNode As TreeListNode In TreeList_LayerList
            If ListNode.Level > 0 Then
                Dim LayerRow As Workspace_Layers_DS.LayerRow = ListNode.Tag
                If LayerRow.LayerCategory = LayerCategoryEnum.ColorResultsAnimations AndAlso LayerRow.LayerVisible Then
                    ShowOptions(ListNode)
                    Exit Sub
                End If
            End If
        Next
    End Sub

    Private Sub TreeList_LayerSet_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles TreeList_LayerSet.CellValueChanged
        If e.Column.Name Is cl_LinkScenario.Name Then
            If e.Value = True Then
                ' Checking one preset clears the link on every preset with a different
                ' LayerPresetID. This keeps at most one preset linked before
                ' LinkPresetToActiveScenario runs.
                Dim newPresetId As Integer = CType(e.Node.GetValue(cl_LayerSnapshotObj), LayerSnapshot).LayerPresetID

                For Each nodeSet As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_LayerSet.Nodes
                    Dim layerSnapshotObj As LayerSnapshot = nodeSet.GetValue(cl_LayerSnapshotObj)
                    If layerSnapshotObj.LayerPresetID <> newPresetId Then
                        nodeSet.SetValue(cl_LinkScenario, False)
                    End If
                Next

                LinkPresetToActiveScenario(newPresetId)
            Else
                UnlinkPresetFromActiveScenario()
            End If

            ' Both branches close the editor and clear PresetLinkClickedFlag, so a later focus
            ' change is not treated as another link click.
            TreeList_LayerSet.CloseEditor()
            PresetLinkClickedFlag = False
        End If
    End Sub

    Private Sub TreeList_LayerSet_BeforeFocusNode(sender As Object, e As BeforeFocusNodeEventArgs) Handles TreeList_LayerSet.BeforeFocusNode
        ' While the flag is set, the focus change is cancelled and the node's link checkbox is
        ' inverted directly instead.
        If PresetLinkClickedFlag Then
            e.CanFocus = False
            e.Node.SetValue(cl_LinkScenario, Not e.Node.GetValue(cl_LinkScenario))
            PresetLinkClickedFlag = False
        End If
    End Sub

    Private Sub bbl_NewLayer_ItemPress(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbl_NewLayer.ItemPress
        ' Each time the new-layer menu opens, "new standard from workspace" is enabled only if the
        ' workspace diagram has at least one selected item.
        If FORMWorkspace.DiagramWS.Selection.Count <= 0 Then
            bbNewStandardFromWS.Enabled = False
            Exit Sub
        End If
        bbNewStandardFromWS.Enabled = True
    End Sub

    Private Sub ToolTipController1_HyperlinkClick(sender As Object, e As HyperlinkClickEventArgs) Handles ToolTipController1.HyperlinkClick
        ' The "quick" link opens a non-modal info form in layers mode. Any other link opens the
        ' layers help file.
        If e.Link = "quick" Then
            Dim form As New General_DropdownInfo_Form(General_DropdownInfo_Form.formUsageEnum.formUsageFromLayers)
            form.BringToFront()
            form.Show()
        Else
            HelpSource.AFTHelp(HelpSource.HelpEnum.Layers).OpenHelpFile()
        End If
    End Sub

    Sub ShowImportInfoFlyout()
        ' Shows the flyout only while CanShowLayersImportFlyout is True. HideImportInfoFlyout sets
        ' that to False, so the flyout stays hidden until something sets it back.
        If CanShowLayersImportFlyout Then
            Flyout_LayersImport.ShowPopup()
            IsLayersImportFlyoutShown = True
        End If
    End Sub

    Sub HideImportInfoFlyout()
        Flyout_LayersImport.HidePopup()
        CanShowLayersImportFlyout = False
        IsLayersImportFlyoutShown = False
    End Sub

    Function GetImportInfoFlyoutState() As Boolean
        Return IsLayersImportFlyoutShown
    End Function

    Private Sub BTN_OpenImportAssistant_Click(sender As Object, e As EventArgs) Handles BTN_OpenImportAssistant.Click
        ' Runs the import assistant modally with FORMMDI as owner. Using disposes the form when it
        ' closes.
        Using Form As New WorkspaceLayers_Import_Form
            Form.ShowDialog(FORMMDI)
        End Using
    End Sub

    Friend Sub ShowAllObjsLayerOnly()
        ' Leaves only the layer with LayerID 1 visible and hides every other layer node.
        HideAllLayers(True)
    End Sub

    ''' <summary>
    ''' In the default mode, standard layers toggle as a group. If any is visible, all are hidden
    ''' and all except LayerID 1 are also made non-editable. Otherwise all are shown. With
    ''' KeepAllObjsShown, only LayerID 1 stays visible, whatever its category.
    ''' </summary>
    Private Sub HideAllLayers(Optional KeepAllObjsShown As Boolean = False)
        Dim LayerNodeList As List(Of DevExpress.XtraTreeList.Nodes.TreeListNode) = TreeList_Layer.GetNodeList
        ' Read before the loop, because the loop itself changes visibility and would change the
        ' answer partway through.
        Dim StandardLayerAreVisible As Boolean = IsAnyStandardLayerVisible()
        ' Held True while the cells are rewritten, and cleared before
        ' ApplyCurrentLayersToWorkspace pushes the final state.
        PresetLoadInProgress = True

        For Each LayerNode As DevExpress.XtraTreeList.Nodes.TreeListNode In LayerNodeList
            If LayerNode.Level > 0 Then
                Dim LayerRow As Workspace_Layers_DS.LayerRow = LayerNode.Tag
                If KeepAllObjsShown Then
                    If LayerRow.LayerID = 1 Then
                        LayerRow.LayerVisible = True
                    Else
                        LayerRow.LayerVisible = False
                    End If
                Else
                    If LayerRow.LayerCategory = LayerCategoryEnum.Standard Then
                        LayerRow.LayerVisible = Not (StandardLayerAreVisible)
                        If StandardLayerAreVisible And Not (LayerRow.LayerID = 1) Then
                            LayerRow.LayerEditable = Not (StandardLayerAreVisible)
                        End If
                    End If
                End If

                ' Mirrors the row values into the visible cells, since the rows were edited
                ' through Tag rather than through the tree.
                LayerNode.SetValue(cl_LayerVisible, LayerRow.LayerVisible)
                If LayerRow.LayerCategory = LayerCategoryEnum.Standard Then LayerNode.SetValue(cl_LayerEditable, LayerRow.LayerEditable)
            End If
        Next

        ' Commits the row edits so the dataset no longer reports them as pending changes.
        WorkspaceLayersDS.AcceptChanges()
        PresetLoadInProgress = False
        ApplyCurrentLayersToWorkspace()
    End Sub

    Private Sub SetNodePencilIcon(node As TreeListNode, type As Integer)
        'type 1 = Drop Down
        'type 2 = Enabled Text Box
        'type 3 = Empty

        If node.Tag Is Nothing Then Exit Sub
        Dim PencilIconIndex As Integer
        ' Type 1 maps to image 17 and type 2 to image 11. Type 3 maps to 9, or to 11 when the
        ' layer is hidden. Any other type leaves the index at 0.
        Select Case type
            Case 1 'Drop
                PencilIconIndex = 17
            Case 2 'Enable Text 
                PencilIconIndex = 11
            Case 3 'Empty
                PencilIconIndex = 9
                If Not CType(node.Tag, Workspace_Layers_DS.LayerRow).LayerVisible Then
                    PencilIconIndex = 11
                End If
        End Select

        'Check if Locked (LayerID = 1)
        If CType(node.Tag, Workspace_Layers_DS.LayerRow).LayerID = 1 Then
            ' The locked layer (LayerID 1) always shows image 17, whatever type was requested.
            node.SetValue(cl_EditIcon, ImageCollection1.Images.Item(17))
        Else
            node.SetValue(cl_EditIcon, ImageCollection1.Images.Item(PencilIconIndex))
        End If

        TreeList_Layer.CloseEditor()
        TreeList_Layer.PostEditor()
    End Sub

    Private Sub SetAllNodePencilIcons()
        Dim PencilIcon As Integer
        ' Walks the children of the second top-level layer node. Editable layers get type 1 and
        ' all others get type 2.
        For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Layer.Nodes(1).Nodes
            PencilIcon = 2
            If Node.GetValue(cl_LayerEditable) Then PencilIcon = 1
            SetNodePencilIcon(Node, PencilIcon)
        Next
    End Sub
End Class
