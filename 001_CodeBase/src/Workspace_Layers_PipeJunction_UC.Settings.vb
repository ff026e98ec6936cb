' Edits per-layer display settings for pipes and junctions: which objects a workspace layer shows,
' and each object's color and size. SettingsLoad takes a layer node and fills the default color
' and size controls from the layer's settings row. It then rebuilds both trees and overlays the
' LayerObject rows stored for that layer, matched by tag. SettingsSave writes the defaults back,
' replaces the layer's LayerObject rows with one row per tree node, and pushes the result to the
' workspace. The two share LoadFlag, so a save does nothing while construction or a load is under
' way.
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns

Partial Public Class Workspace_Layers_PipeJunction_UC
    Inherits System.Windows.Forms.UserControl

    Private WithEvents TTController As New DevExpress.Utils.ToolTipController

    ''' <summary>
    ''' Hides the control without calling SettingsSave, so edits not yet saved stay only in the
    ''' trees and controls.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Hide()
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    End Sub
    ''' <summary>
    ''' Saves before hiding, so the dataset holds the trees' state before the control disappears.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SettingsSave()
        Me.Hide()
    End Sub
    Private Sub tb_PipesSpecial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tb_PipesSpecial.Click
        Dim SpecialForm As New SelectSpecialForm()
        ' Type 2 limits the dialog to pipes; it is the same code that marks pipe rows in
        ' LayerObject when saving.
        SpecialForm.AllowOnlyObjType = 2
        ' Each list item is matched to its tree node by the Index field value, so rows for tags of
        ' other scenarios or a sort by another column do not shift which items are checked.
        For j As Integer = 0 To SpecialForm.LST_ShowPipes.AFTList.Count - 1
            Dim node As TreeListNode = TreeList_Pipes.FindNodeByFieldValue("Index", SpecialForm.LST_ShowPipes.AFTListGetValue(SpecialForm.LST_ShowPipes.Items(j).Name))
            If node IsNot Nothing AndAlso node.Selected = True Then 'Selected
                SpecialForm.LST_ShowPipes.SetItemChecked(j, True)
            Else
                SpecialForm.LST_ShowPipes.SetItemChecked(j, False)
            End If
        Next
        ' On OK every row is made visible again, and the tree selection is rebuilt from the
        ' checked dialog items. A row hidden earlier can therefore still be selected and seen.
        If SpecialForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            For Each node As TreeListNode In TreeList_Pipes.Nodes
                node.Visible = True
            Next
            TreeList_Pipes.Selection.Clear()
            'Clear selected pipe... (check existing pipe, then add to select if needed)
            For i As Integer = 0 To SpecialForm.LST_ShowPipes.AFTList.Count - 1
                If SpecialForm.LST_ShowPipes.GetItemChecked(i) Then
                    Dim node As TreeListNode = TreeList_Pipes.FindNodeByFieldValue("Index", SpecialForm.LST_ShowPipes.AFTListGetValue(SpecialForm.LST_ShowPipes.Items(i).Name))
                    TreeList_Pipes.Selection.Add(node)
                Else
                    'nothing
                End If
            Next
            'Update checks and settings

            SettingsSave()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the pipe handler, using the junction list and tree and type 1, the code for junction
    ''' rows in LayerObject.
    ''' </summary>
    Private Sub tb_JunctionsSpecial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tb_JunctionsSpecial.Click
        Dim SpecialForm As New SelectSpecialForm()
        SpecialForm.AllowOnlyObjType = 1

        For j As Integer = 0 To SpecialForm.LST_ShowJcts.AFTList.Count - 1
            Dim node As TreeListNode = TreeList_Jcts.FindNodeByFieldValue("Index", SpecialForm.LST_ShowJcts.AFTListGetValue(SpecialForm.LST_ShowJcts.Items(j).Name))
            If node IsNot Nothing AndAlso node.Selected = True Then 'Selected
                SpecialForm.LST_ShowJcts.SetItemChecked(j, True)
            Else
                SpecialForm.LST_ShowJcts.SetItemChecked(j, False)
            End If
        Next
        ' As with pipes, a Cancel leaves the junction selection and the dataset untouched.
        If SpecialForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            For Each node As TreeListNode In TreeList_Jcts.Nodes
                node.Visible = True
            Next
            TreeList_Jcts.Selection.Clear()
            'Clear selected Jct... (check existing Jct, then add to select if needed)
            For i As Integer = 0 To SpecialForm.LST_ShowJcts.AFTList.Count - 1
                If SpecialForm.LST_ShowJcts.GetItemChecked(i) Then
                    Dim node As TreeListNode = TreeList_Jcts.FindNodeByFieldValue("Index", SpecialForm.LST_ShowJcts.AFTListGetValue(SpecialForm.LST_ShowJcts.Items(i).Name))
                    TreeList_Jcts.Selection.Add(node)
                Else
                    'nothing
                End If
            Next
            SettingsSave()
        End If
    End Sub

    ''' <summary>
    ''' True from construction until Load, and again throughout SettingsLoad; while it is True,
    ''' SettingsSave writes nothing, so filling controls cannot save half-loaded values.
    ''' </summary>
    Private LoadFlag As Boolean
    ''' <summary>
    ''' Maps each tag to its tree node so stored rows can be applied by tag; LoadPipesIntoTree
    ''' clears and refills it, and the sorted keys give tags in ascending order.
    ''' </summary>
    Private NodesPipes As New SortedDictionary(Of Integer, TreeListNode)
    ''' <summary>
    ''' Junction counterpart of NodesPipes; the loop near the end of SettingsLoad walks its keys to
    ''' find junctions with no stored row.
    ''' </summary>
    Private NodesJcts As New SortedDictionary(Of Integer, TreeListNode)
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        SetFonts(Me)
        LoadFlag = False
    End Sub
    ''' <summary>
    ''' LoadFlag starts True here and is cleared in Me_Load, so a save attempted before the control
    ''' has loaded is ignored.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        LoadFlag = True
    End Sub
    Friend Function SettingsLoad(ByVal LayerNode As TreeListNode)


        If CurrentLayerRow Is Nothing Then

        ElseIf CurrentLayerRow.LayerID = CType(LayerNode.Tag, Workspace_Layers_DS.LayerRow).LayerID Then

        Else
        End If

        ' Set before any control is filled; the toolbar handlers called later in this method also
        ' run under it, so they cannot trigger a save.
        LoadFlag = True

        'Set current layer row to the selected layer.
        CurrentLayerRow = CType(LayerNode.Tag, Workspace_Layers_DS.LayerRow)
        CurrentLayerNode = LayerNode
        mPipe_ShownOnLayer.Text = "Pipes Shown On " & CurrentLayerRow.LayerName
        mJct_ShownOnLayer.Text = "Junctions Shown On " & CurrentLayerRow.LayerName

        tb_DefaultsPipeRENVEVIA.Text = AppName & " Defaults"
        tb_DefaultsJctRENVEVIA.Text = AppName & " Defaults"
        m_DefaultsRENVEVIA.Text = "Reset New Pipe/Junction Settings To " & AppName & " Defaults"
        'Check to see whether this is a valid layer for settings
        If 1 > CurrentLayerRow.LayerID Or CurrentLayerRow.LayerCategory <> 0 Then
            'Disable if not.
            Me.Enabled = False
            pnl_ShowJcts.Visible = False
            pnl_ShowPipes.Visible = False
        Else
            Me.Enabled = True
            pnl_ShowJcts.Visible = True
            pnl_ShowPipes.Visible = True
            ' Layer 1 hides the two check-all header boxes; every other editable layer shows them.
            ' Both branches show the checked-item toolbars.
            If CurrentLayerRow.LayerID = 1 Then
                clh_chk_AllJcts.Visible = False
                clh_chk_AllPipes.Visible = False
                ToolStrip_PipesChecked.Visible = True
                ToolStrip_JctsChecked.Visible = True
            Else
                clh_chk_AllJcts.Visible = True
                clh_chk_AllPipes.Visible = True
                ToolStrip_PipesChecked.Visible = True
                ToolStrip_JctsChecked.Visible = True

            End If
            ' The result is read without a null check, so every editable layer needs a row in
            ' LayerSettingPipesJunctions.
            CurrentLayerSettingRow = WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(CurrentLayerRow.LayerID)

            '------------------------------------------------------------------------------------------------'
            ' Load up Default Pipe settings for this layer.
            '------------------------------------------------------------------------------------------------'

            clr_PipeColorDefault.EditValue = ColorTranslator.FromOle(CurrentLayerSettingRow.PipeColor)
            ' These defaults are set before the trees are rebuilt, because LoadPipesIntoTree gives
            ' each new node the current default color and thickness.
            tbr_PipeThicknessDefault.Value = CurrentLayerSettingRow.PipeThickness
            clr_PipeColorHeader.EditValue = ColorTranslator.FromOle(CurrentLayerSettingRow.PipeColor)
            tbr_PipeThicknessHeader.Value = CurrentLayerSettingRow.PipeThickness
            ' The junction header shows the layer's junction color, Transparent for -1 (each
            ' junction type's own default color).
            clr_JctColorHeader.EditValue = If(CurrentLayerSettingRow.JunctionColor = -1, Color.Transparent, ColorTranslator.FromOle(CurrentLayerSettingRow.JunctionColor))
            tbr_JctSizeDefault.Value = CurrentLayerSettingRow.JunctionSize
            tbr_JctSizeHeader.Value = CurrentLayerSettingRow.JunctionSize

            ' Both trees are rebuilt from scratch and then sorted by name. Stored values are
            ' applied afterwards through the tag dictionaries, so the sort order does not matter.
            LoadPipesIntoTree()
            LoadJctsIntoTree()
            TreeList_Pipes.Sort(Nothing, Me.cl_PipeName, SortOrder.Ascending, False)
            TreeList_Jcts.Sort(Nothing, Me.cl_JctName, SortOrder.Ascending, False)
            Dim LayerObjects() As Workspace_Layers_DS.LayerObjectRow
            ' All LayerObject rows for this layer, both pipes and junctions, are fetched with a
            ' filter string built from the numeric LayerID.
            LayerObjects = CType(WorkspaceLayersDS.LayerObject.Select("LayerID = " & CurrentLayerRow.LayerID), Workspace_Layers_DS.LayerObjectRow())
            Dim LayerObjectsJcts As New List(Of Integer)
            Me.TreeList_Pipes.BeginUpdate()
            Me.TreeList_Jcts.BeginUpdate()

            ' Type 2 rows set a pipe node's check, color and thickness, and type 1 rows do the
            ' same for junctions. A stored tag with no node in the tree is skipped.
            For Each LayerObject As Workspace_Layers_DS.LayerObjectRow In LayerObjects
                If LayerObject.LayerObjectType = 2 Then 'if pipe
                    If NodesPipes.ContainsKey(LayerObject.LayerObjectTag) Then
                        NodesPipes(LayerObject.LayerObjectTag).Checked = LayerObject.Visible
                        NodesPipes(LayerObject.LayerObjectTag).SetValue(cl_PipeColor, ColorTranslator.FromOle(LayerObject.Color))
                        NodesPipes(LayerObject.LayerObjectTag).SetValue(cl_PipeThickness, LayerObject.Size)
                    End If
                ElseIf LayerObject.LayerObjectType = 1 Then 'if jct
                    If NodesJcts.ContainsKey(LayerObject.LayerObjectTag) Then
                        ' Junction tags that have a stored row are recorded so the loop below can
                        ' tell which junctions had none.
                        LayerObjectsJcts.Add(LayerObject.LayerObjectTag)
                        NodesJcts(LayerObject.LayerObjectTag).Checked = LayerObject.Visible
                        NodesJcts(LayerObject.LayerObjectTag).SetValue(cl_JctSize, Val(LayerObject.Size))
                        NodesJcts(LayerObject.LayerObjectTag).SetValue(cl_JctColor, ColorTranslator.FromOle(LayerObject.Color))
                    End If
                End If
            Next
            Me.TreeList_Pipes.EndUpdate()
            ' Junctions without a stored row take the header size. For example, if tags 3 and 5
            ' exist but only tag 3 has a row, tag 5 gets tbr_JctSizeHeader.Value. Pipes without a
            ' row keep the defaults given at load.
            For Each ID As Integer In NodesJcts.Keys
                If Not LayerObjectsJcts.Contains(ID) Then
                    NodesJcts(ID).SetValue(cl_JctSize, tbr_JctSizeHeader.Value)
                End If
            Next
            Me.TreeList_Jcts.EndUpdate()

            ' After sorting, the first node is the one with the lowest name, and it gets focus; an
            ' empty tree is left unfocused.
            If TreeList_Pipes.Nodes.Count <> 0 Then TreeList_Pipes.FocusedNode = TreeList_Pipes.Nodes(0)

            If TreeList_Jcts.Nodes.Count <> 0 Then TreeList_Jcts.FocusedNode = TreeList_Jcts.Nodes(0)
        End If
        ' This runs whether or not the layer was editable: a NumberSelectedPipes above zero calls
        ' the workspace handler, otherwise the none handler. Nothing is passed as sender and
        ' arguments.
        If NumberSelectedPipes > 0 Then
            tb_PipesWorkspace_Click(Nothing, Nothing)
        Else
            tb_PipesNone_Click(Nothing, Nothing)
        End If
        If NumberSelectedJunctions > 0 Then
            tb_JctsWorkspace_Click(Nothing, Nothing)
        Else
            tb_JctsNone_Click(Nothing, Nothing)
        End If

        ' Counts and checks are refreshed before LoadFlag is cleared, so anything they change
        ' cannot save.
        UpdatedCheckedItemCounts()
        checkChecks()
        LoadFlag = False
    End Function
    Public Sub TreelistSetItemChecked(ByVal Treelist As TreeList, ByVal IDColumn As TreeListColumn,
                                      ByVal IDValue As Integer, ByVal Value As Boolean)

    End Sub
    ''' <summary>
    ''' Nothing is saved while loading, with no current layer, or for a negative LayerID. In those
    ''' cases only the counts and checks below are refreshed. SuppressWSLayerUpdate skips only the
    ''' final push to the workspace.
    ''' </summary>
    Friend Sub SettingsSave(Optional ByVal SuppressWSLayerUpdate As Boolean = False)
        If LoadFlag = True Then

        ElseIf CurrentLayerRow Is Nothing Then

        ElseIf CurrentLayerRow.LayerID < 0 Then

        Else
            CurrentLayerRow.AcceptChanges()
            Dim ThisLayerSettingsRow As Workspace_Layers_DS.LayerSettingPipesJunctionsRow = WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(CurrentLayerRow.LayerID)
            'Update settings
            ThisLayerSettingsRow.PipeColor = ColorTranslator.ToOle(CType(clr_PipeColorDefault.EditValue, Color))
            ' The default size control, not the header, becomes the layer's JunctionSize; the
            ' header color is saved as the junction color.
            ThisLayerSettingsRow.PipeThickness = tbr_PipeThicknessDefault.Value
            ' The junction header color is the layer's junction color; Transparent is written as -1,
            ' each junction type's own default color.
            ThisLayerSettingsRow.JunctionColor = If(CType(clr_JctColorHeader.EditValue, Color) = Color.Transparent, -1, ColorTranslator.ToOle(CType(clr_JctColorHeader.EditValue, Color)))
            ThisLayerSettingsRow.JunctionSize = tbr_JctSizeDefault.Value
            WorkspaceLayersDS.LayerSettingPipesJunctions.AcceptChanges()

            Dim LayerObjectRows() As Workspace_Layers_DS.LayerObjectRow = CType(WorkspaceLayersDS.LayerObject.Select("LayerID = " & CurrentLayerRow.LayerID), Workspace_Layers_DS.LayerObjectRow())
            ' Each node's existing row is found by layer, type 2 and tag, then deleted. Rows for
            ' this layer whose tags have no node in the tree are left as they are.
            For Each PipeNode As TreeListNode In TreeList_Pipes.Nodes
                Dim ThisTagObjectRow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(CurrentLayerRow.LayerID, 2, CType(PipeNode.GetValue(cl_PipeTag), Integer))
                If ThisTagObjectRow Is Nothing Then 'Not in dataset yet
                Else
                    'Delete
                    ThisTagObjectRow.Delete()
                End If
            Next
            For Each JctNode As TreeListNode In TreeList_Jcts.Nodes

                Dim ThisTagObjectRow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(CurrentLayerRow.LayerID, 1, CType(JctNode.GetValue(cl_JctTag), Integer))
                If ThisTagObjectRow Is Nothing Then 'Not in dataset yet
                Else
                    'Delete
                    ThisTagObjectRow.Delete()
                End If
            Next

            ' One new row is added per node, whether or not it is checked; Visible carries the
            ' check. For example, on layer 3 an unchecked pipe tagged 7 is saved as LayerID 3,
            ' type 2, tag 7, Visible False.
            For Each PipeNode As TreeListNode In TreeList_Pipes.Nodes
                Dim NewRow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.NewLayerObjectRow
                NewRow.LayerID = CurrentLayerRow.LayerID
                NewRow.LayerObjectType = 2
                NewRow.LayerObjectTag = CType(PipeNode.GetValue(cl_PipeTag), Integer)
                NewRow.Color = ColorTranslator.ToOle(CType(PipeNode.GetValue(cl_PipeColor), Color))
                NewRow.Size = CType(PipeNode.GetValue(cl_PipeThickness), Integer)
                NewRow.Visible = PipeNode.Checked
                WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewRow)

            Next
            ' Junction rows are built the same way with type 1, taking size and color from the
            ' junction columns.
            For Each JctNode As TreeListNode In TreeList_Jcts.Nodes
                Dim NewRow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.NewLayerObjectRow
                NewRow.LayerID = CurrentLayerRow.LayerID
                NewRow.LayerObjectType = 1
                NewRow.LayerObjectTag = CType(JctNode.GetValue(cl_JctTag), Integer)
                NewRow.Size = CType(JctNode.GetValue(cl_JctSize), Integer)
                NewRow.Color = ColorTranslator.ToOle(CType(JctNode.GetValue(cl_JctColor), Color))
                NewRow.Visible = JctNode.Checked
                WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewRow)
            Next

            ' One AcceptChanges commits both the deletions and the additions, leaving the table
            ' with no pending changes.
            WorkspaceLayersDS.LayerObject.AcceptChanges()
            ' The layer's text parameters are refreshed from the new rows before the layers are
            ' optionally applied to the workspace.
            LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentLayerObjects, CurrentLayerRow.LayerID, True, False)
            If SuppressWSLayerUpdate = False Then ApplyCurrentLayersToWorkspace()
        End If
        ' These run on every path, including the ones that saved nothing.
        UpdatedCheckedItemCounts()
        checkChecks()
    End Sub

    Public Sub checkChecks()
    End Sub
    ''' <summary>
    ''' Rebuilds the pipe tree and NodesPipes together so every tag in the dictionary points at a
    ''' node that exists in the current tree.
    ''' </summary>
    Public Sub LoadPipesIntoTree()
        Me.TreeList_Pipes.BeginUpdate()
        TreeList_Pipes.BeginUnboundLoad()
        TreeList_Pipes.Nodes.Clear()
        NodesPipes.Clear()
        Dim TreeNode As TreeListNode
        For x = 1 To MaxPipeIndex
            ' Pipes are read from 1 to MaxPipeIndex. The value array holds the display text,
            ' number, index, default color and thickness, the same five values the extra rows
            ' below set by column. For example, pipe 12 named Feed shows as "12    Feed" and is
            ' keyed by 12.
            TreeNode = TreeList_Pipes.Nodes.Add({PipeObj(x).Number & "    " & PipeObj(x).Name, PipeObj(x).Number, PipeObj(x).PipeIndex, clr_PipeColorDefault.EditValue, tbr_PipeThicknessDefault.Value})
            TreeNode.Checked = False
            NodesPipes.Add(PipeObj(x).Number, TreeNode)
        Next

        ' Extra rows are added only when other-scenario objects are to be shown. Each gets index
        ' 0, the text "tag    <Pipe>" and the layer defaults.
        If chk_ShowOtherScenarioObjects.Checked Then

            Dim exTags As Dictionary(Of Integer, Boolean) = PipeTagRegister.GetTagDictionary(True, True)

            For Each ExtraTag As Integer In exTags.Keys
                Dim TreeNodeExtra As TreeListNode = TreeList_Pipes.Nodes.Add
                TreeNodeExtra.Checked = False
                TreeNodeExtra.SetValue(cl_PipeName, ExtraTag & "    <Pipe>")
                TreeNodeExtra.SetValue(cl_PipeTag, ExtraTag)
                TreeNodeExtra.SetValue(cl_PipeIndex, 0)
                TreeNodeExtra.SetValue(cl_PipeColor, clr_PipeColorDefault.EditValue)
                TreeNodeExtra.SetValue(cl_PipeThickness, tbr_PipeThicknessDefault.Value)
                ' SortedDictionary.Add throws on a repeated key, so each extra tag must differ
                ' from every pipe number already added.
                NodesPipes.Add(ExtraTag, TreeNodeExtra)
            Next

        End If

        If TreeList_Pipes.Nodes.Count > 0 Then TreeList_Pipes.FocusedNode = TreeList_Pipes.Nodes(0)

        ' Unbound loading and the update lock end in the reverse order to how they began.
        TreeList_Pipes.EndUnboundLoad()
        Me.TreeList_Pipes.EndUpdate()
    End Sub
End Class
