' Handles the layer panel's toolbar and menu clicks and the tooltips for the layer tree, for a
' user control that keeps layers in two synced places: rows of WorkspaceLayersDS.Layer and nodes
' of TreeList_Layer whose Tag holds the matching row. Presets are LayerSnapshot objects stored
' both in LayerSnapshotList and in the cl_LayerSnapshotObj cell of TreeList_LayerSet nodes, and
' each snapshot's LayerStatesDict carries one entry per layer ID. Adding or deleting a layer
' therefore walks every preset node to add or remove that ID, writing the snapshot back to the
' node and to the list. The main click handler finishes with a fixed refresh sequence that
' reapplies toolbar state, sort values, pipe and junction layers, text parameters and the current
' color map.
Imports DevExpress.Utils
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.ViewInfo
Imports DevExpress.XtraBars
Imports System.IO
Imports DevExpress.XtraEditors
Imports RENVEVIAWebService

Partial Public Class Workspace_Layers_UC
    Inherits DevExpress.XtraEditors.XtraUserControl


    ''' <summary>
    ''' One handler serves every bar item of BarManager1 by switching on the clicked item's Name,
    ''' and the refresh calls after the Select run for every item, including names that match no
    ''' Case.
    ''' </summary>
    Private Sub BarManager1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarManager1.ItemClick


        ' The Else branch runs only when a setup form is open and the clicked item is not
        ' PIC_PresetHelp, so any other click closes that form and clears the reference.
        If frmWorkspaceLayersSetup Is Nothing Or e.Item.Name Is PIC_PresetHelp.Name Then
        Else
            frmWorkspaceLayersSetup.Close()
            frmWorkspaceLayersSetup = Nothing
        End If

        Select Case e.Item.Name
            ' All seven create buttons share one dialog flow; the nested Select Case statements
            ' pick the category first and then the LayerInsert flag pattern.
            Case bbNewColorMapAnimation.Name, bbNewStandard.Name, bbNewScenarioComparison.Name, bbl_NewStandardLayer.Name, bbl_NewColorMap.Name, bbNewStandardFromWS.Name, bbl_NewStandardFromWS.Name
                Dim i As LayerCategoryEnum

                ' ColorMap and ColorMapAnimation buttons give ColorResultsAnimations, the scenario
                ' comparison button gives ScenarioComparison, and the four standard buttons fall
                ' to Standard.
                Select Case e.Item.Name
                    Case bbNewColorMapAnimation.Name, bbl_NewColorMap.Name
                        i = LayerCategoryEnum.ColorResultsAnimations
                    Case bbNewScenarioComparison.Name
                        i = LayerCategoryEnum.ScenarioComparison
                    Case Else
                        i = LayerCategoryEnum.Standard
                End Select

                Dim frmNewLayer As New General_Textbox_Form
                frmNewLayer.Text = "New Layer"
                frmNewLayer.TXT_Name.Text = ""
                frmNewLayer.LBL_Header.Text = "New Layer Name:"
                Dim di As DialogResult = frmNewLayer.ShowDialog(Me)
                If di = Windows.Forms.DialogResult.OK Then
                    Dim newLayerName As String = frmNewLayer.TXT_Name.Text
                    ' A String compared with > "" is True for any non-empty text, so a blank name
                    ' or a cancelled dialog creates nothing.
                    If newLayerName > "" Then
                        Dim newLayerRow As Workspace_Layers_DS.LayerRow = Nothing
                        ' Standard buttons set LayerInsert's fifth Boolean, the from-workspace
                        ' buttons set its sixth, and color map and scenario comparison buttons set
                        ' its third; the other flags stay False.
                        Select Case e.Item.Name
                            Case bbNewStandard.Name, bbl_NewStandardLayer.Name
                                newLayerRow = LayerInsert(newLayerName, i, False, False, True, False, False)
                            Case bbNewStandardFromWS.Name, bbl_NewStandardFromWS.Name
                                newLayerRow = LayerInsert(newLayerName, i, False, False, False, True, False)
                            Case bbNewColorMapAnimation.Name, bbl_NewColorMap.Name, bbNewScenarioComparison.Name
                                newLayerRow = LayerInsert(newLayerName, i, True, False, False, False, False)
                        End Select

                        If newLayerRow Is Nothing Then
                        Else
                            ' The new row is stored in the node's Tag because rename, delete,
                            ' duplicate and the edit toggle all read the LayerRow back from Tag
                            ' rather than looking it up by ID.
                            Dim newNode As TreeListNode = AddLayerNode(newLayerRow.LayerID, newLayerRow.LayerSort, newLayerRow.LayerCategory, newLayerRow.LayerName, newLayerRow.LayerVisible, newLayerRow.LayerEditable)
                            newNode.Tag = newLayerRow
                            TreeList_Layer.FocusedNode = newNode
                            ' SetNodePencilIcon receives 1 for Standard layers and 2 for every
                            ' other category.
                            If newLayerRow.LayerCategory = LayerCategoryEnum.Standard Then
                                SetNodePencilIcon(newNode, 1)
                            Else
                                SetNodePencilIcon(newNode, 2)
                            End If

                        ' Each preset gets an entry for the new layer ID with both flags False,
                        ' keeping every snapshot's dictionary aligned with the layer list;
                        ' Dictionary.Add throws if that ID is already present.
                        For Each snapshotNode As TreeListNode In TreeList_LayerSet.Nodes
                            Dim SS As LayerSnapshot = snapshotNode.GetValue(cl_LayerSnapshotObj)
                            Dim SSIndex As Integer = LayerSnapshotList.IndexOf(SS)
                            SS.LayerStatesDict.Add(newLayerRow.LayerID, Tuple.Create(False, False))
                            snapshotNode.SetValue(cl_LayerSnapshotObj, SS)
                            LayerSnapshotList.Item(SSIndex) = SS
                        Next
                        End If

                        LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentSelectedParameters, -999, False, False)
                    End If
                End If

            ' Rename reads the row from the focused node's Tag, then updates both the row and the
            ' visible cl_Layer cell so the tree and dataset agree.
            Case bbl_RenameLayer.Name
                Dim frmNewLayer As New General_Textbox_Form
                Dim layerRow As Workspace_Layers_DS.LayerRow = TreeList_Layer.FocusedNode.Tag
                frmNewLayer.Text = "Rename Layer"
                frmNewLayer.TXT_Name.Text = layerRow.LayerName
                frmNewLayer.LBL_Header.Text = "Layer Name:"
                Dim di As DialogResult = frmNewLayer.ShowDialog(Me)
                If di = Windows.Forms.DialogResult.OK Then
                    Dim newLayerName As String = frmNewLayer.TXT_Name.Text
                    If newLayerName > "" Then
                        layerRow.LayerName = newLayerName
                        TreeList_Layer.FocusedNode.SetValue(cl_Layer, newLayerName)
                        ' AcceptChanges commits the renamed row so the dataset no longer reports
                        ' it as modified.
                        WorkspaceLayersDS.AcceptChanges()
                    End If
                End If

            Case bbl_DeleteLayer.Name
                ' The confirmation text shows the focused node's cl_Layer value, and nothing
                ' happens unless the user answers Yes.
                If MsgBox("Are you sure you want to delete this layer? " & vbNewLine & vbNewLine & TreeList_Layer.FocusedNode.GetValue(cl_Layer), MsgBoxStyle.YesNo, AFTAppName) = MsgBoxResult.Yes Then
                    ' Only level-1 nodes, the children of a category node, are deleted; confirming
                    ' on a level-0 node does nothing.
                    If TreeList_Layer.FocusedNode.Level = 1 Then

                        Dim layerRow As Workspace_Layers_DS.LayerRow = TreeList_Layer.FocusedNode.Tag

                        ' The layer's ID is removed from every preset before the row is deleted,
                        ' because layerRow.LayerID is read here and the row is handed to
                        ' LayerDelete afterwards.
                        For Each snapshotNode As TreeListNode In TreeList_LayerSet.Nodes
                            Dim SS As LayerSnapshot = snapshotNode.GetValue(cl_LayerSnapshotObj)
                            Dim SSIndex As Integer = LayerSnapshotList.IndexOf(SS)
                            SS.LayerStatesDict.Remove(layerRow.LayerID)
                            snapshotNode.SetValue(cl_LayerSnapshotObj, SS)
                            LayerSnapshotList.Item(SSIndex) = SS
                            UpdateSnapshotIcon(snapshotNode)
                        Next

                        LayerDelete(layerRow)
                        TreeList_Layer.FocusedNode.Remove()

                        ' Legends are reloaded for CurrentColorMapLayerID after the delete so they
                        ' reflect the layer list without the removed layer.
                        LoadAnimationLegends(CurrentColorMapLayerID)
                        LoadColorMapLegend(CurrentColorMapLayerID)
                    End If
                End If

            Case bbl_MoveLayerUp.Name
                ' Moving shifts the focused node one position; the layer sort values are
                ' recomputed afterwards by UpdateSortValues in the shared refresh.
                TreeList_Layer.SetNodeIndex(TreeList_Layer.FocusedNode, TreeList_Layer.GetNodeIndex(TreeList_Layer.FocusedNode) - 1)

            Case bbl_MoveLayerDown.Name
                TreeList_Layer.SetNodeIndex(TreeList_Layer.FocusedNode, TreeList_Layer.GetNodeIndex(TreeList_Layer.FocusedNode) + 1)

            Case bbl_DuplicateLayer.Name
                Dim frmNewLayer As New General_Textbox_Form
                Dim layerRow As Workspace_Layers_DS.LayerRow = TreeList_Layer.FocusedNode.Tag
                frmNewLayer.Text = "Copy Layer"
                ' The suggested copy name is the source name plus " (Copy)", so "Pipes" becomes
                ' "Pipes (Copy)".
                frmNewLayer.TXT_Name.Text = layerRow.LayerName & " (Copy)"
                frmNewLayer.LBL_Header.Text = "Copy Layer Name:"
                Dim di As DialogResult = frmNewLayer.ShowDialog(Me)
                If di = Windows.Forms.DialogResult.OK Then
                    Dim newLayerName As String = frmNewLayer.TXT_Name.Text
                    If newLayerName > "" Then
                        Dim newLayerRow As Workspace_Layers_DS.LayerRow = LayerCopy(layerRow, newLayerName)
                        If newLayerRow Is Nothing Then
                        Else
                            Dim newNode As TreeListNode = AddLayerNode(newLayerRow.LayerID, newLayerRow.LayerSort, newLayerRow.LayerCategory, newLayerRow.LayerName, newLayerRow.LayerVisible, newLayerRow.LayerEditable)
                            newNode.Tag = newLayerRow
                            TreeList_Layer.FocusedNode = newNode
                        End If

                        ' As with a new layer, each preset gains an entry for the copy's ID with
                        ' both flags False.
                        For Each snapshotNode As TreeListNode In TreeList_LayerSet.Nodes
                            Dim SS As LayerSnapshot = snapshotNode.GetValue(cl_LayerSnapshotObj)
                            Dim SSIndex As Integer = LayerSnapshotList.IndexOf(SS)
                            SS.LayerStatesDict.Add(newLayerRow.LayerID, Tuple.Create(False, False))
                            snapshotNode.SetValue(cl_LayerSnapshotObj, SS)
                            LayerSnapshotList.Item(SSIndex) = SS
                        Next
                    End If
                End If

            Case bbl_ShowHideLayer.Name
                HideAllLayers(False)

            Case bbl_EditLayer.Name 'This toggles standard layers to be all editable or all not editable, based on whether any of the standard layers are editable or not.  
                Dim nodeList As List(Of TreeListNode)
                nodeList = TreeList_Layer.GetNodeList
                Dim IsAnyStandardLayerEditable_result As Boolean = IsAnyStandardLayerEditable()
                ' The result is computed once before the loop, so every standard layer gets the
                ' same value: if one of three is editable, all three become non-editable, and if
                ' none is, all become editable. Category nodes and the node whose clLayerName
                ' value is 1 are skipped.
                For Each tNode As TreeListNode In nodeList
                    If tNode.Level > 0 And tNode.GetValue(clLayerName) <> 1 Then
                        Dim layerRow As Workspace_Layers_DS.LayerRow = tNode.Tag
                        If layerRow.LayerCategory = LayerCategoryEnum.Standard Then
                            layerRow.LayerEditable = Not IsAnyStandardLayerEditable_result
                            tNode.SetValue(cl_LayerEditable, layerRow.LayerEditable)
                        End If
                    End If
                Next
                WorkspaceLayersDS.AcceptChanges()

            Case bbl_Settings.Name
                ShowOptions(TreeList_Layer.FocusedNode)

            Case bbl_GlobalLayerSettings.Name
                LaunchGlobalSettings()

            Case bbl_LayersHelp.Name
                ' The help form is shown modeless, so the layer panel stays usable while it is
                ' open.
                Dim _sndrInfoScrnTxt As New General_DropdownInfo_Form(General_DropdownInfo_Form.formUsageEnum.formUsageFromLayers)
                _sndrInfoScrnTxt.BringToFront()
                _sndrInfoScrnTxt.Show()

        End Select

        ' From here on the code runs after every branch above, so a new, renamed, moved or deleted
        ' layer is reflected in toolbar state, sort order, pipe and junction layers and text
        ' parameters.
        EnableToolbarItems()
        UpdateSortValues()
        ApplyPipeAndJunctionLayers()

        LayerApplySelectedTextParameters(ComponentData.objtypesEnum.objtypeBoth, -1)

        ' The color map is reapplied only when a current color map layer is set (ID above -1) and
        ' ColorMapInfoByLayer holds info for it.
        If (CurrentColorMapLayerID > -1 And ColorMapInfoByLayer.Keys.Contains(CurrentColorMapLayerID)) Then
            ColorMapInfoByLayer.Item(CurrentColorMapLayerID).ApplyMapOrAnimationToWorkspace(False)
        End If
        AnimLayerVisibleCheck()

    End Sub

    ''' <summary>
    ''' Returns True at the first layer node in the Standard category that is visible, and False
    ''' when there are no standard layers; unlike IsAnyStandardLayerEditable, it does not skip the
    ''' node whose clLayerName value is 1.
    ''' </summary>
    Private Function IsAnyStandardLayerVisible() As Boolean

        Dim stdLayerVisFound As Boolean = False
        Dim nodeList As List(Of TreeListNode)
        nodeList = TreeList_Layer.GetNodeList
        For Each tNode As TreeListNode In nodeList
            If tNode.Level > 0 Then
                Dim loopLayerRow As Workspace_Layers_DS.LayerRow = tNode.Tag
                If loopLayerRow.LayerCategory = LayerCategoryEnum.Standard Then
                    If loopLayerRow.LayerVisible Then
                        stdLayerVisFound = True
                        Exit For
                    End If
                End If
            End If
        Next
        Return stdLayerVisFound
    End Function

    ''' <summary>
    ''' Uses the same scan as IsAnyStandardLayerVisible but tests LayerEditable and skips the node
    ''' whose clLayerName value is 1, so that layer never decides the toggle in the edit handler.
    ''' </summary>
    Private Function IsAnyStandardLayerEditable() As Boolean
        ' A VB Boolean starts as False, so the function returns False when no matching layer is
        ' found.
        Dim stdLayerEditableFound As Boolean
        Dim nodeList As List(Of TreeListNode)
        nodeList = TreeList_Layer.GetNodeList
        For Each tNode As TreeListNode In nodeList
            If tNode.Level > 0 And tNode.GetValue(clLayerName) <> 1 Then
                Dim loopLayerRow As Workspace_Layers_DS.LayerRow = tNode.Tag
                If loopLayerRow.LayerCategory = LayerCategoryEnum.Standard Then
                    If loopLayerRow.LayerEditable Then
                        stdLayerEditableFound = True
                        Exit For
                    End If
                End If
            End If
        Next
        Return stdLayerEditableFound
    End Function

    Private Sub BarButtonItem7_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem7.ItemClick
        ' The tree is rebuilt and pipe and junction layers are reapplied only when
        ' WorkspaceLayersDSLoad reports success; otherwise the current tree is left as it is.
        If WorkspaceLayersDSLoad() Then
            'Load Dataset into TreeList
            LoadNodes()
            ApplyPipeAndJunctionLayers()
        End If

    End Sub

    Private Sub BarButtonItem8_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem8.ItemClick
        ' The Boolean from WorkspaceLayersDSSave has no effect, because the If body is empty.
        If WorkspaceLayersDSSave() Then

        End If
    End Sub

    Private Sub chkLayerEditable_EditValueChanged(sender As Object, e As EventArgs) Handles chkLayerEditable.EditValueChanged

        ' PostEditor writes the checkbox value into the node at once and CloseEditor ends the
        ' edit, so EnableToolbarItems sees the new editable state rather than the value from
        ' before the change.
        TreeList_Layer.PostEditor()
        TreeList_Layer.CloseEditor()
        EnableToolbarItems()

    End Sub

    Private Sub BarButtonItem10_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem10.ItemClick
        ' Shows the whole dataset as CSV text in a message box.
        Dim csv As String = DatasetToCSV(WorkspaceLayersDS).ToString()
        MsgBox(csv)
    End Sub

    ''' <summary>
    ''' Builds a modeless viewer form with one labelled grid per dataset table, bound directly to
    ''' that table.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        Dim frmShowDataset As New Form
        frmShowDataset.StartPosition = FormStartPosition.CenterScreen
        frmShowDataset.Width = 1200
        frmShowDataset.Height = 800
        frmShowDataset.AutoScroll = True
        For Each table As DataTable In WorkspaceLayersDS.Tables
            Dim splitter1 As New Splitter()
            splitter1.Dock = DockStyle.Top
            frmShowDataset.Controls.Add(splitter1)
            ' For controls docked Top, BringToFront makes each new control dock below the ones
            ' already added, so the form reads splitter, label, grid for each table in table
            ' order.
            splitter1.BringToFront()

            Dim label1 As New Label()
            label1.Text = table.TableName
            label1.Dock = DockStyle.Top
            frmShowDataset.Controls.Add(label1)
            label1.BringToFront()

            Dim dgv1 As New DataGridView()
            dgv1.Height = 150
            dgv1.DataSource = table
            dgv1.Dock = DockStyle.Top
            frmShowDataset.Controls.Add(dgv1)
            dgv1.BringToFront()

        Next
        frmShowDataset.Show()
    End Sub

    Private Sub bbNewLayerSet_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbNewLayerSet.ItemClick
        Dim frmNewUnit As New General_Textbox_Form
        frmNewUnit.Text = "New Preset"
        frmNewUnit.TXT_Name.Text = ""
        frmNewUnit.LBL_Header.Text = "New Preset Name:"
        Dim di As DialogResult = frmNewUnit.ShowDialog(Me)
        If di = Windows.Forms.DialogResult.OK Then
            Dim newLayerSetName As String = frmNewUnit.TXT_Name.Text
            If newLayerSetName > "" Then
                ' The new preset captures the current state of TreeList_Layer when it is created,
                ' and it is added to LayerSnapshotList before its tree node is created.
                Dim LS As New LayerSnapshot(False)
                LS.LayerSnapshotName = newLayerSetName
                LS.CaptureSnapshot(TreeList_Layer)
                LayerSnapshotList.Add(LS)
                Dim newNode As TreeListNode
                ' The positions in the object array follow TreeList_LayerSet's column order; the
                ' snapshot itself goes into the node so other handlers can read it back through
                ' cl_LayerSnapshotObj.
                newNode = TreeList_LayerSet.AppendNode(New Object() {LS.LayerSnapshotName, Nothing, Nothing, LS, LS.UseWorkspaceLocation, Nothing}, TreeList_LayerSet_RootNode)
                UpdateSnapshotIcon(newNode)
            End If
        End If
    End Sub

    Private Sub bbDeleteLayerSet_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbDeleteLayerSet.ItemClick
        If Not TreeList_LayerSet.FocusedNode Is Nothing Then
            ' The snapshot is removed from the list by the object stored in the focused node, and
            ' the node is removed after that; focus is then cleared so no deleted node stays
            ' focused.
            LayerSnapshotList.Remove(TreeList_LayerSet.FocusedNode.GetValue(cl_LayerSnapshotObj))
            TreeList_LayerSet.Nodes.Remove(TreeList_LayerSet.FocusedNode)
            TreeList_LayerSet.FocusedNode = Nothing
        End If
    End Sub

    Private Sub bbRenameLayerSet_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbRenameLayerSet.ItemClick
        If Not TreeList_LayerSet.FocusedNode Is Nothing Then
            Dim frmNewUnit As New General_Textbox_Form
            frmNewUnit.Text = "Rename Preset"
            ' The current preset name is read from the node's clLayerName cell and is offered as
            ' the starting text.
            frmNewUnit.TXT_Name.Text = TreeList_LayerSet.FocusedNode.GetValue(clLayerName)
            frmNewUnit.LBL_Header.Text = "New Name:"
            Dim di As DialogResult = frmNewUnit.ShowDialog(Me)
            If di = Windows.Forms.DialogResult.OK Then
                Dim newLayerSetName As String = frmNewUnit.TXT_Name.Text
                If newLayerSetName > "" Then
                    ' The new name is written to the node cell, to the snapshot held by the node
                    ' and to the entry at that snapshot's index in LayerSnapshotList.
                    TreeList_LayerSet.FocusedNode.SetValue(clLayerName, newLayerSetName)
                    Dim SS As LayerSnapshot = TreeList_LayerSet.FocusedNode.GetValue(cl_LayerSnapshotObj)
                    SS.LayerSnapshotName = newLayerSetName
                    Dim SSIndex As Integer = LayerSnapshotList.IndexOf(SS)
                    LayerSnapshotList.Item(SSIndex).LayerSnapshotName = newLayerSetName
                End If
            End If
        End If

    End Sub


    Private Sub bbDuplicateLayerSet_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbDuplicateLayerSet.ItemClick
        If Not TreeList_LayerSet.FocusedNode Is Nothing Then
            Dim SS As LayerSnapshot = TreeList_LayerSet.FocusedNode.GetValue(cl_LayerSnapshotObj)
            Dim newSS As New LayerSnapshot(False)
            ' CopyTo fills a fresh snapshot from the focused one, and " (Copy)" is appended
            ' without prompting for a name.
            SS.CopyTo(newSS)
            newSS.LayerSnapshotName = newSS.LayerSnapshotName & " (Copy)"
            LayerSnapshotList.Add(newSS)
            TreeList_LayerSet.AppendNode(New Object() {newSS.LayerSnapshotName, Nothing, Nothing, newSS, newSS.UseWorkspaceLocation, Nothing}, TreeList_LayerSet_RootNode)
        End If
    End Sub


    Private Sub TreeList_Layer_ToolTipController_GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles TreeList_Layer_ToolTipControler.GetActiveObjectInfo
        ' Tooltips are produced only for TreeList_Layer, and only when the mouse is over a node
        ' whose cl_LayerID value matches a dataset row.
        If e.SelectedControl IsNot TreeList_Layer Then Return
        Dim hitInfo As TreeListHitInfo = TreeList_Layer.CalcHitInfo(e.ControlMousePosition)
        If hitInfo.Node Is Nothing Then Return
        Dim layerRow As Workspace_Layers_DS.LayerRow = WorkspaceLayersDS.Layer.FindByLayerID(hitInfo.Node.GetValue(cl_LayerID))
        If layerRow Is Nothing Then Return
        Dim ttText As String
        ' For color-map layers whose node has a select image set, the tooltip explains why the map
        ' or animation cannot be applied.
        If hitInfo.Node.SelectImageIndex <> -1 AndAlso layerRow.LayerCategory = LayerCategoryEnum.ColorResultsAnimations Then
            Dim CMInfo As Graphics.ColorMapInfo
            If ColorMapInfoByLayer.Keys.Contains(hitInfo.Node.GetValue(cl_LayerID)) Then
                CMInfo = ColorMapInfoByLayer.Item(hitInfo.Node.GetValue(cl_LayerID))
            End If

            Dim outputParam As COutputParam
            If CMInfo Is Nothing Then Return
            Select Case CMInfo.Group
                Case ComponentData.OutputParamGroupEnum.paramGroupPipe
                    outputParam = PipeOutputParams(CMInfo.ParamID)
                Case ComponentData.OutputParamGroupEnum.paramGroupPipeTransient
                    ' Pipe-group parameters index PipeOutputParams by ParamID, while transient
                    ' ones index PipeTransOutputParams by its absolute value, so a ParamID of -3
                    ' or 3 both read entry 3.
                    outputParam = PipeTransOutputParams(Math.Abs(CMInfo.ParamID))
            End Select
            ' The heat message comes first: any parameter whose English header contains "Heat"
            ' gets it whenever heat transfer is not modeled, whatever the analysis type.
            If outputParam.HeaderTextENGLISH.Contains("Heat") And Not IsHeatTransferModeled() Then
                ttText = "Heat transfer must be modeled for the Color Map to be applied."
            ElseIf Not CMInfo.IsAnimLayer Then
                ' A non-animation map from the transient group gets the transient-output message
                ' in steady analysis mode; in every other case it gets the general output message.
                If CMInfo.Group = ComponentData.OutputParamGroupEnum.paramGroupPipeTransient And GlobalDeclarations.FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeSteady Then
                    ttText = "Transient Output is required for the Color Map to be applied."
                Else
                    ttText = "Output is required for the Color Map to be applied."
                End If
            Else
                ' Animation layers get the output message in the TransientWH analysis type and are
                ' told they need a transient mode otherwise.
                If GlobalDeclarations.FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeTransientWH Then
                    ttText = "Output is required for the Animation to be applied."
                Else
                    ttText = "The Animation can only be applied in a Transient Analysis Mode."
                End If
            End If
        ElseIf layerRow.LayerCategory = LayerCategoryEnum.Standard And hitInfo.Node.GetValue(clLayerName) = 1 And hitInfo.Column Is cl_Layer Then
            ttText = "The All Objects Layer shows all objects."
        ElseIf hitInfo.Column Is cl_LayerVisible Then
            ttText = "Show/Hide Layer"
        ElseIf hitInfo.Column Is cl_Options Then
            ttText = "Layer Settings"
        ElseIf hitInfo.Column Is cl_EditIcon AndAlso layerRow.LayerCategory = LayerCategoryEnum.Standard Then
            ' In the edit-icon column, layer ID 1 always gets its fixed message, while other
            ' standard layers get a message only when they are visible.
            If layerRow.LayerID = 1 Then
                ttText = "Newly created objects are always made visible on the All Objects Layer."
            ElseIf layerRow.LayerVisible Then
                ttText = "When the pencil icon is enabled, newly created objects will be made visible on the layer."
            End If
        End If
        ' A hit on a node with a layer row gets a tooltip only when a branch set ttText.
        If ttText Is Nothing Then Return
        Dim ttStruct = New SuperToolTip
        Dim item1 As New ToolTipItem
        item1.Text = ttText
        ttStruct.Items.Add(item1)
        ' MaxWidth caps the SuperToolTip at 450 pixels, so long messages wrap.
        ttStruct.MaxWidth = 450

        ' The tooltip object is tied to the hovered node and column, so the controller can tell
        ' when the pointer has moved to a different cell and the tip needs refreshing.
        Dim info1 As ToolTipControlInfo = New ToolTipControlInfo(New TreeListCellToolTipInfo(hitInfo.Node, hitInfo.Column, Nothing), "")
        info1.SuperTip = ttStruct
        info1.ToolTipType = ToolTipType.SuperTip
        e.Info = info1

    End Sub

End Class
