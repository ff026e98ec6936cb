' Handles a user control that shows two tree lists, one of pipes and one of junctions, where each
' row has a visibility check, a colour and a thickness or size. LoadJctsIntoTree fills the
' junction list from the junction objects and, when asked, from the tag register, and records each
' node by number in NodesJcts. Toolbar buttons, header editors and cell editors change the
' selection, visibility or values of rows, and most of these changes end in SettingsSave(False),
' which is skipped while LoadFlag is True. Setcontrols moves the header colour and track-bar
' editors over the first row whenever a tree is resized or its layout changes. The cell-draw
' handler shades rows whose index column is zero and the row under the mouse.
Option Strict On
Option Explicit On
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.Skins
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraGrid
Partial Public Class Workspace_Layers_PipeJunction_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Loads the junctions into the junction tree
    ''' </summary>
        Public Sub LoadJctsIntoTree()
        ' BeginUpdate and BeginUnboundLoad hold off repainting and node building until the
        ' matching End calls at the end of the method, so the list is rebuilt in one pass; each
        ' Begin must stay paired with its End.
        TreeList_Jcts.BeginUpdate()
        TreeList_Jcts.BeginUnboundLoad()
        ' The tree and the NodesJcts lookup are cleared together so that the number-to-node lookup
        ' never points at nodes from an earlier load.
        TreeList_Jcts.Nodes.Clear()
        NodesJcts.Clear()
        Dim MaxIX As Integer = MaxJctIndex
        Dim JcX As Integer
        Dim Node As TreeListNode
        ' Junction objects are indexed from 1 to MaxJctIndex; when MaxJctIndex is 0 the loop is
        ' skipped and only tag rows, if any, are added.
        For JcX = 1 To MaxIX
            ' Values are given in column order: the number and name joined by three spaces, the
            ' number, the JctIndex, no colour, and a size taken from JunctionSizesPct by the
            ' junction's ImageSize. For example, number 12 named A is shown as "12   A".
            Node = TreeList_Jcts.Nodes.Add(New Object() {JctObj(JcX).Number & "   " & JctObj(JcX).Name, JctObj(JcX).Number, JctObj(JcX).JctIndex, Nothing, JunctionSizesPct(CInt(JctObj(JcX).ImageSize))})
            Node.Checked = False
            ' NodesJcts is keyed by junction number, so a junction's row can be found by its
            ' number.
            NodesJcts.Add(JctObj(JcX).Number, Node)
        Next JcX
            ' When this option is checked, every tag from the register is appended as an extra row
            ' after the real junctions.
            If chk_ShowOtherScenarioObjects.Checked Then
                Dim tags As Dictionary(Of Integer, Boolean) = JctTagRegister.GetTagDictionary(True, True)
                For Each JctTag As Integer In tags.Keys
                    Node = TreeList_Jcts.Nodes.Add
                    Node.Checked = False
                    Dim Tagtext As String
                    ' The label in angle brackets comes from the junction type stored in the
                    ' register entry, which is found through GetTagRegIndex.
                    Select Case JctTagRegister(JctTagRegister.GetTagRegIndex(JctTag)).ObjJctType
                        Case = JunctionTypeEnum.Undefined
                            Tagtext = "Undefined"
                        Case = JunctionTypeEnum.BRANCH
                            Tagtext = "Junction"
                        Case = JunctionTypeEnum.NO_TYPE
                            Tagtext = "WWM"
                        Case = JunctionTypeEnum.TANK
                            Tagtext = "Tank"
                        Case = JunctionTypeEnum.NO_TYPE
                            Tagtext = "ODC Tag"
                    End Select
                    ' A tag row shows the tag followed by four spaces and the type label; tag 7 of
                    ' type TANK shows "7    <Tank>".
                    Node.SetValue(cl_JctName, JctTag & "    <" & Tagtext & ">")
                    Node.SetValue(cl_JctTag, JctTag)
                    ' An index of 0 marks a row with no junction object behind it. The workspace
                    ' button skips such rows, and CustomDrawNodeCell draws them grey and italic.
                    Node.SetValue(cl_JctIndex, 0)
                    ' Tag rows have no object to read from, so their colour is the toolbox default
                    ' for the type and their size is the default size track bar's value.
                    Node.SetValue(cl_JctColor, ToolboxData(JctTagRegister(JctTagRegister.GetTagRegIndex(JctTag)).ObjJctType).UserDefaultColor)
                    Node.SetValue(cl_JctSize, tbr_JctSizeDefault.Value)
                    NodesJcts.Add(JctTag, Node)
                Next
            End If


        ' The first row is only focused when the tree has rows.
        If TreeList_Jcts.Nodes.Count > 0 Then
            TreeList_Jcts.FocusedNode = TreeList_Jcts.Nodes.Item(index:=0)
        End If
        TreeList_Jcts.EndUnboundLoad()
        TreeList_Jcts.EndUpdate()
    End Sub

    ''' <summary>
    ''' Resets a tree's selection to All, None or Invert, counting only top-level nodes that are
    ''' visible, so rows hidden by the name filter are never selected. The old selection is copied
    ''' first because Selection is cleared before Invert compares against it. With visible rows A, B
    ''' and C and only B selected, Invert leaves A and C selected. Settings are saved afterwards
    ''' whatever the state of LoadFlag.
    ''' </summary>
    Friend Sub SetSelectedForTreeView(ByVal TreeList As TreeList, ByVal Selection As TreelistSelectionEnum)
        Dim PreSelected As New List(Of TreeListNode)
        For Each nd As TreeListNode In TreeList.Selection
            PreSelected.Add(nd)
        Next
        TreeList.Selection.Clear()
        Select Case Selection
            Case TreelistSelectionEnum.All
                For Each nd As TreeListNode In TreeList.Nodes
                    If nd.Visible = False Then Continue For
                    TreeList.Selection.Add(nd)
                Next
            Case TreelistSelectionEnum.None
                Exit Select
            Case TreelistSelectionEnum.Invert
                For Each nd As TreeListNode In TreeList.Nodes
                    If nd.Visible = False Then Continue For
                    If PreSelected.Contains(nd) Then
                    Else
                        TreeList.Selection.Add(nd)
                    End If
                Next
        End Select
        SettingsSave(False)
    End Sub

    Private Sub tb_PipesAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_PipesAll.Click
        ' Each pipe toolbar button maps directly to one of the three selection modes.
        SetSelectedForTreeView(TreeList_Pipes,  Workspace_Layers_PipeJunction_UC.TreelistSelectionEnum.All)
    End Sub
    Private Sub tb_PipesNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_PipesNone.Click
        SetSelectedForTreeView(TreeList_Pipes,  Workspace_Layers_PipeJunction_UC.TreelistSelectionEnum.None)
    End Sub
    Private Sub tb_PipesInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_PipesInvert.Click
        SetSelectedForTreeView(TreeList_Pipes,  Workspace_Layers_PipeJunction_UC.TreelistSelectionEnum.Invert)
    End Sub
    ''' <summary>
    ''' Selects the pipe rows whose PipeObj entry is marked Selected. Every row is made visible
    ''' first, so the filter cannot hide the result; rows with index 0 have no pipe object and are
    ''' skipped.
    ''' </summary>
    Private Sub tb_PipesWorkspace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_PipesWorkspace.Click
        TreeList_Pipes.Selection.Clear()
        For Ix As Integer = 0 To TreeList_Pipes.Nodes.Count - 1
            TreeList_Pipes.Nodes(Ix).Visible = True
            Dim Ix1 As Integer = CInt(TreeList_Pipes.Nodes(Ix).GetValue(cl_PipeIndex))
            If Ix1 > 0 Then
                If PipeObj(CInt(TreeList_Pipes.Nodes(Ix).GetValue(cl_PipeIndex))).Selected Then
                    TreeList_Pipes.Selection.Add(TreeList_Pipes.Nodes(Ix))
                End If
            End If
        Next
        SettingsSave(False)
    End Sub

    Private Sub tb_JctsAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_JctsAll.Click
        SetSelectedForTreeView(TreeList_Jcts,  Workspace_Layers_PipeJunction_UC.TreelistSelectionEnum.All)

    End Sub
    Private Sub tb_JctsNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_JctsNone.Click
        SetSelectedForTreeView(TreeList_Jcts,  Workspace_Layers_PipeJunction_UC.TreelistSelectionEnum.None)
    End Sub
    ''' <summary>
    ''' Mirrors the pipe workspace button: all junction rows are shown, and those whose JctObj entry
    ''' is Selected become the tree's selection.
    ''' </summary>
    Private Sub tb_JctsWorkspace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_JctsWorkspace.Click
        TreeList_Jcts.Selection.Clear()
        For Ix As Integer = 0 To TreeList_Jcts.Nodes.Count - 1
            TreeList_Jcts.Nodes(Ix).Visible = True
            Dim Ix1 As Integer = CInt(TreeList_Jcts.Nodes(Ix).GetValue(cl_JctIndex))
            If Ix1 > 0 Then
                If JctObj(CInt(TreeList_Jcts.Nodes(Ix).GetValue(cl_JctIndex))).Selected Then
                    TreeList_Jcts.Selection.Add(TreeList_Jcts.Nodes(Ix))
                End If
            End If
        Next
        SettingsSave(False)
    End Sub
    Private Sub tb_JctsInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_JctsInvert.Click
        SetSelectedForTreeView(TreeList_Jcts,  Workspace_Layers_PipeJunction_UC.TreelistSelectionEnum.Invert)
    End Sub

    ''' <summary>
    ''' A blank display text leaves only the colour swatch showing in the cell.
    ''' </summary>
    Private Sub RepositoryItemColorEdit1_CustomDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles RepositoryItemColorEdit1.CustomDisplayText
        e.DisplayText = ""
    End Sub

    ''' <summary>
    ''' Checking or unchecking any node in either tree saves settings, except while LoadFlag is set.
    ''' </summary>
    Private Sub TreeList_AfterCheckNode(ByVal sender As Object, ByVal e As NodeEventArgs) Handles TreeList_Pipes.AfterCheckNode, TreeList_Jcts.AfterCheckNode
        If LoadFlag = False Then
            SettingsSave(False)
        End If
    End Sub
    ''' <summary>
    ''' PostEditor pushes the value from the open cell editor into the node before saving, so the
    ''' save sees the new colour rather than the old one.
    ''' </summary>
    Private Sub RepositoryItemColorEdit1_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepositoryItemColorEdit1.EditValueChanged
        If LoadFlag = False Then
            TreeList_Pipes.PostEditor()
            SettingsSave(False)
        End If
    End Sub
    Private Sub RepositoryItemTrackBar1_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepositoryItemTrackBar1.EditValueChanged
        If LoadFlag = False Then
            TreeList_Pipes.PostEditor()
            SettingsSave(False)
        End If
    End Sub
    ''' <summary>
    ''' The header track bar applies its value to the thickness of every selected pipe row at once.
    ''' </summary>
    Private Sub TB_PipeThickness_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbr_PipeThicknessHeader.ValueChanged
        If LoadFlag = False Then
            For Each nd As TreeListNode In TreeList_Pipes.Nodes
                If nd.Selected Then
                    nd.SetValue(cl_PipeThickness, tbr_PipeThicknessHeader.Value)
                End If
            Next
            SettingsSave(False)
        End If
    End Sub

    ''' <summary>
    ''' As for pipes, the header value becomes the size of each selected junction row, and settings
    ''' are then saved.
    ''' </summary>
    Private Sub tbr_JctSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbr_JctSizeHeader.ValueChanged
        If LoadFlag = False Then
            For Each nd As TreeListNode In TreeList_Jcts.Nodes
                If nd.Selected Then
                    nd.SetValue(cl_JctSize, tbr_JctSizeHeader.Value)
                End If
            Next
            Dim Size As Integer = CInt((JunctionSizes(tbr_JctSizeHeader.Value) / 100) * 32)
            If Size > 32 Then
                Size = 32
            End If

            SettingsSave(False)
        End If
    End Sub

    Private Sub clr_PipeColorHeader_CustomDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles clr_PipeColorHeader.CustomDisplayText
        e.DisplayText = ""
    End Sub

    Private Sub RepositoryItemColorEdit2_CustomDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles RepositoryItemColorEdit2.CustomDisplayText
        e.DisplayText = ""
    End Sub

    ''' <summary>
    ''' Opens the header colour popup; the popup's Closed handler applies the colour that was
    ''' picked.
    ''' </summary>
    Private Sub pnl_PipeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        clr_PipeColorHeader.ShowPopup()
    End Sub

    Private Sub btn_JctColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        clr_JctColorHeader.ShowPopup()
    End Sub

    Private Sub tbr_JctSize_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)

    End Sub

    Private Sub TreeList_Jcts_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeList_Jcts.FocusedNodeChanged

    End Sub

    Private Sub RepositoryItemColorEdit1_BeforePopup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepositoryItemColorEdit1.BeforePopup


    End Sub

    Private Sub TreeList_Pipes_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeList_Pipes.FocusedNodeChanged

    End Sub

    ''' <summary>
    ''' Same as the pipe colour editor: the edited junction cell is posted into its node before the
    ''' save.
    ''' </summary>
    Private Sub RepositoryItemColorEdit2_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepositoryItemColorEdit2.EditValueChanged
        If LoadFlag = False Then
            TreeList_Jcts.PostEditor()
            SettingsSave(False)
        End If
    End Sub

    Private Sub RepositoryItemTrackBar2_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepositoryItemTrackBar2.EditValueChanged
        If LoadFlag = False Then
            TreeList_Jcts.PostEditor()
            SettingsSave(False)
        End If
    End Sub
    ''' <summary>
    ''' One handler serves both header check boxes, and the sender decides which tree is used. When
    ''' not loading and not setting checkBoxState, each selected row's check is set to the box's
    ''' state, then settings are saved. The tooltip is set from the new state and the tree in every
    ''' case, even during loading.
    ''' </summary>
    Private Sub chk_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clh_chk_AllJcts.CheckedChanged, clh_chk_AllPipes.CheckedChanged
        Dim CHK As CheckEdit = CType(sender, CheckEdit)

        Dim Tree As TreeList

        If sender Is clh_chk_AllPipes Then
            Tree = TreeList_Pipes
        Else
            Tree = TreeList_Jcts
        End If

        If LoadFlag = False And settingCheckBoxState = False Then

            If LoadFlag = False And settingCheckBoxState = False Then

                For Each nd As TreeListNode In Tree.Selection
                    nd.Checked = CHK.Checked
                Next

            End If
            SettingsSave(False)
        End If
        If CHK.Checked Then
            If Tree Is TreeList_Pipes Then
                CHK.ToolTip = "Hide all selected pipes on this layer"
            Else
                CHK.ToolTip = "Hide all selected junctions on this layer"
            End If
        Else
            If Tree Is TreeList_Pipes Then
                CHK.ToolTip = "Show all selected pipes on this layer"
            Else
                CHK.ToolTip = "Show all selected junctions on this layer"
            End If
        End If

    End Sub
    Private Sub PicShow_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Only a normal close applies the header colour to the selected pipe rows. BeginSort and
    ''' EndSort hold off re-sorting until every row has been changed.
    ''' </summary>
    Private Sub ColorEdit_Pipe_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles clr_PipeColorHeader.Closed
        If e.CloseMode = DevExpress.XtraEditors.PopupCloseMode.Normal Then
            If LoadFlag = False Then
                TreeList_Pipes.BeginSort()
                For Each nd As TreeListNode In TreeList_Pipes.Nodes
                    If nd.IsSelected Then
                        nd.SetValue(cl_PipeColor, clr_PipeColorHeader.EditValue)
                    End If
                Next
                SettingsSave(False)
                TreeList_Pipes.EndSort()
            End If
        End If
    End Sub

    Private Sub ColorEdit_Jct_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles clr_JctColorHeader.Closed
        If e.CloseMode = DevExpress.XtraEditors.PopupCloseMode.Normal Then
            If LoadFlag = False Then
                TreeList_Jcts.BeginSort()
                For Each nd As TreeListNode In TreeList_Jcts.Nodes
                    If nd.IsSelected Then
                        ' Picking Transparent resets each selected junction to the toolbox default
                        ' colour of its junction's type, found from the row's tag through
                        ' JctIndexFromTag; any other colour is copied as it is.
                        If CType(clr_JctColorHeader.EditValue, System.Drawing.Color) = Color.Transparent Then
                            ' workout layer color
                            Dim JTag As Integer = CInt(nd.GetValue(cl_JctTag))
                            Dim Jct As Integer = JctIndexFromTag(JTag)
                            Dim jClr As Color = ToolboxData(JctObj(Jct).JctType).UserDefaultColor
                            nd.SetValue(cl_JctColor, jClr)
                        Else
                            nd.SetValue(cl_JctColor, clr_JctColorHeader.EditValue)
                        End If
                    End If
                Next
                SettingsSave(False)
                TreeList_Jcts.EndSort()
            End If
        End If

    End Sub

    Private Sub TreeList_Pipes_LayoutUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeList_Pipes.LayoutUpdated
        Setcontrols()
    End Sub
    ''' <summary>
    ''' Places the header colour editor and track bar just above the first row's colour and
    ''' thickness or size cells, so they sit like column headers. A colour cell at (100, 40) with an
    ''' editor 20 pixels high puts the editor at (105, 20), 2 pixels narrower than the column. When
    ''' a tree has rows but no layout info for the first row, its header editors are hidden.
    ''' </summary>
    Public Sub Setcontrols()
        If TreeList_Pipes.Nodes.Count > 0 Then
            If TreeList_Pipes.ViewInfo.RowsInfo(0) Is Nothing Then
                clr_PipeColorHeader.Visible = False
                tbr_PipeThicknessHeader.Visible = False
            Else
                clr_PipeColorHeader.Visible = True
                tbr_PipeThicknessHeader.Visible = True
                Dim pt As Point = TreeList_Pipes.ViewInfo.RowsInfo(0).Cells(index:=cl_PipeColor.VisibleIndex).Bounds.Location
                pt.Y = pt.Y - clr_PipeColorHeader.Height
                pt.X = pt.X + 5
                clr_PipeColorHeader.Location = pt
                clr_PipeColorHeader.Width = cl_PipeColor.Width - 2
                pt = TreeList_Pipes.ViewInfo.RowsInfo(0).Cells(cl_PipeThickness.VisibleIndex).Bounds.Location
                pt.Y = pt.Y - tbr_PipeThicknessHeader.Height
                pt.X = pt.X + 4
                tbr_PipeThicknessHeader.Location = pt
                tbr_PipeThicknessHeader.Width = cl_PipeThickness.Width - 1
                tbr_PipeThicknessHeader.Location = pt
            End If
        End If
        If TreeList_Jcts.Nodes.Count > 0 Then
            If TreeList_Jcts.ViewInfo.RowsInfo(0) Is Nothing Then
                clr_JctColorHeader.Visible = False
                tbr_JctSizeHeader.Visible = False
            Else
                clr_JctColorHeader.Visible = True
                tbr_JctSizeHeader.Visible = True
                Dim pt As Point = TreeList_Jcts.ViewInfo.RowsInfo(0).Cells(index:=cl_JctColor.VisibleIndex).Bounds.Location
                pt.Y = pt.Y - clr_JctColorHeader.Height
                pt.X = pt.X + 5
                clr_JctColorHeader.Location = pt
                clr_JctColorHeader.Width = cl_JctColor.Width - 2
                pt = TreeList_Jcts.ViewInfo.RowsInfo(0).Cells(cl_JctSize.VisibleIndex).Bounds.Location
                pt.Y = pt.Y - tbr_JctSizeHeader.Height
                pt.X = pt.X + 4
                tbr_JctSizeHeader.Location = pt
                tbr_JctSizeHeader.Width = cl_JctSize.Width - 1
                tbr_JctSizeHeader.Location = pt
            End If
        End If
        ' Each filter box is stretched to the name column's visible width, minus its own left
        ' offset and 2 pixels.
        clh_txt_FilterJcts.Width = cl_JctName.VisibleWidth - clh_txt_FilterJcts.Left - 2
        clh_txt_FilterPipes.Width = cl_PipeName.VisibleWidth - clh_txt_FilterPipes.Left - 2
    End Sub

    Private Sub TreeList_Pipes_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeList_Pipes.Resize
        Setcontrols()
    End Sub

    Private Sub tbr_PipeThickness_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)

    End Sub

    Private Sub TreeList_Jcts_LayoutUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeList_Jcts.LayoutUpdated
        Setcontrols()
    End Sub

    Private Sub TreeList_Jcts_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeList_Jcts.Resize
        Setcontrols()
    End Sub

    ''' <summary>
    ''' Shows only the rows whose name contains the filter text. Both sides are upper-cased, so the
    ''' match ignores case, and an empty filter matches every row; "tan" matches "7
    ''' &lt;Tank&gt;".
    ''' </summary>
    Private Sub txt_FilterJcts_TextChanged(sender As Object, e As EventArgs) Handles clh_txt_FilterJcts.TextChanged

        TreeList_Jcts.BeginUpdate()
        For Each nd As TreeListNode In TreeList_Jcts.Nodes
            If nd.GetValue(cl_JctName).ToString.ToUpper.Contains(clh_txt_FilterJcts.Text.ToUpper) Then
                nd.Visible = True
            Else
                nd.Visible = False
            End If
        Next
        TreeList_Jcts.EndUpdate()
    End Sub

    ''' <summary>
    ''' The pipe filter works the same way on the pipe name column, inside BeginUpdate and EndUpdate
    ''' so the rows are redrawn once.
    ''' </summary>
    Private Sub txt_FilterPipes_TextChanged(sender As Object, e As EventArgs) Handles clh_txt_FilterPipes.TextChanged
        TreeList_Pipes.BeginUpdate()
        For Each nd As TreeListNode In TreeList_Pipes.Nodes
            If nd.GetValue(cl_PipeName).ToString.ToUpper.Contains(clh_txt_FilterPipes.Text.ToUpper) Then
                nd.Visible = True
            Else
                nd.Visible = False
            End If
        Next
        TreeList_Pipes.EndUpdate()

    End Sub

    ''' <summary>
    ''' Writes "Selected: n of m" for each tree, using the Selection count and the number of
    ''' top-level nodes.
    ''' </summary>
    Private Sub UpdatedCheckedItemCounts()
        Dim iTmp As Integer = 0
        For ix1 As Integer = 0 To TreeList_Pipes.Nodes.Count - 1
            If TreeList_Pipes.Nodes(ix1).IsSelected Then iTmp += 1
        Next
        tb_PipesChecked.Text = "Selected: " & TreeList_Pipes.Selection.Count & " of " & TreeList_Pipes.Nodes.Count
        iTmp = 0
        For ix1 As Integer = 0 To TreeList_Jcts.Nodes.Count - 1
            If TreeList_Jcts.Nodes(ix1).IsSelected Then iTmp += 1
        Next
        tb_JctsChecked.Text = "Selected: " & TreeList_Jcts.Selection.Count & " of " & TreeList_Jcts.Nodes.Count
    End Sub

    ''' <summary>
    ''' Hides every pipe row that is not selected, leaving only the selection in view;
    ''' tb_ShowAllPipes makes the rows visible again.
    ''' </summary>
    Private Sub ts_ShowCheckedPipes_Click(sender As Object, e As EventArgs) Handles ts_ShowCheckedPipes.Click
        For Each Node As TreeListNode In TreeList_Pipes.Nodes
            If Node.Selected Then
                Node.Visible = True
            Else
                Node.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as the pipe button, for junction rows.
    ''' </summary>
    Private Sub ts_ShowCheckedJcts_Click(sender As Object, e As EventArgs) Handles tb_ShowCheckedJcts.Click
        For Each Node As TreeListNode In TreeList_Jcts.Nodes
            If Node.Selected Then
                Node.Visible = True
            Else
                Node.Visible = False
            End If
        Next
    End Sub

    Private Sub tb_ShowAllJcts_Click(sender As Object, e As EventArgs) Handles tb_ShowAllJcts.Click
        For Each Node As TreeListNode In TreeList_Jcts.Nodes
            Node.Visible = True
        Next
    End Sub

    Private Sub tb_ShowAllPipes_Click(sender As Object, e As EventArgs) Handles tb_ShowAllPipes.Click
        For Each Node As TreeListNode In TreeList_Pipes.Nodes
            Node.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Either tree's selection change refreshes both count labels.
    ''' </summary>
    Private Sub TreeList_Pipes_SelectionChanged(sender As Object, e As EventArgs) Handles TreeList_Pipes.SelectionChanged
        UpdatedCheckedItemCounts()
    End Sub

    Private Sub TreeList_Jcts_SelectionChanged(sender As Object, e As EventArgs) Handles TreeList_Jcts.SelectionChanged
        UpdatedCheckedItemCounts()
    End Sub

 
    Private Sub TreeList_Jcts_MouseClick(sender As Object, e As MouseEventArgs) Handles TreeList_Pipes.MouseClick, TreeList_Jcts.MouseClick

    End Sub

    ''' <summary>
    ''' Clearing hovernode and refreshing both trees repaints the row that was under the pointer
    ''' without its highlight, and the tooltip is hidden.
    ''' </summary>
    Private Sub TreeListLayer_MouseLeave(sender As Object, e As EventArgs) Handles TreeList_Pipes.MouseLeave, TreeList_Jcts.MouseLeave
        hovernode = Nothing
        TTController.HideHint()
        TreeList_Jcts.Refresh()
        TreeList_Pipes.Refresh()
    End Sub


    ''' <summary>
    ''' Tracks the row under the pointer for CustomDrawNodeCell. Nothing is refreshed here, so the
    ''' highlight appears on the next repaint.
    ''' </summary>
    Private Sub TreeList_MouseMove(sender As Object, e As MouseEventArgs) Handles TreeList_Pipes.MouseMove, TreeList_Jcts.MouseMove
        Dim Tree As TreeList = CType(sender, TreeList)
        Dim InfoHit As TreeListHitInfo = Tree.CalcHitInfo(e.Location)
        If InfoHit.Node Is Nothing Then
            hovernode = Nothing
        Else
            hovernode = InfoHit.Node
        End If
    End Sub

 
    ''' <summary>
    ''' Styles each cell. Rows with index 0 get grey italic text and, if not selected, a WhiteSmoke
    ''' background. The hovered row gets a light blue background over any other style, and other
    ''' unselected rows get white. Selected rows keep the tree's own selection colour.
    ''' </summary>
    Private Sub TreeList_CustomDrawNodeCell(sender As Object, e As CustomDrawNodeCellEventArgs) Handles TreeList_Pipes.CustomDrawNodeCell, TreeList_Jcts.CustomDrawNodeCell
        Dim colBack = CommonSkins.GetSkin(TreeList_Jcts.LookAndFeel.ActiveLookAndFeel).Colors.GetColor("Hottrack")
        Dim colFore = CommonSkins.GetSkin(TreeList_Jcts.LookAndFeel.ActiveLookAndFeel).Colors.GetColor("HottrackText")
        Dim Index As Integer
        If sender Is TreeList_Jcts Then
            Index = CInt(e.Node.GetValue(cl_JctIndex))
        Else
            Index = CInt(e.Node.GetValue(cl_PipeIndex))
        End If
        If Index = 0 Then
            If e.Node.IsSelected = False Then e.Appearance.BackColor = Color.WhiteSmoke
            e.Appearance.ForeColor = Color.Gray
            e.Appearance.FontStyleDelta = FontStyle.Italic
        End If
        If e.Node Is hovernode Then
            e.Appearance.BackColor = Color.FromArgb(229, 241, 249)
        Else
            If e.Node.IsSelected = False AndAlso Index <> 0 Then
                e.Appearance.BackColor = Color.White
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the default thickness next to its track bar, and saves unless loading.
    ''' </summary>
    Private Sub tbr_PipeThicknessDefault_EditValueChanged(sender As Object, e As EventArgs) Handles tbr_PipeThicknessDefault.EditValueChanged
        lbl_PipeThicknessDefaultValue.Text = CStr(tbr_PipeThicknessDefault.Value)
        If LoadFlag = False Then
            SettingsSave(False)
        End If
    End Sub

    ''' <summary>
    ''' The label shows the percentage that JunctionSizes holds at the track bar's position; if that
    ''' entry is 150, the label reads "150%".
    ''' </summary>
    Private Sub tbr_JctSizeDefault_EditValueChanged(sender As Object, e As EventArgs) Handles tbr_JctSizeDefault.EditValueChanged
        lbl_JctSizeDefaultValue.Text = JunctionSizes(CInt(tbr_JctSizeDefault.Value)) & "%"
        If LoadFlag = False Then
            SettingsSave(False)
        End If
    End Sub

End Class
