' Event handlers for the pipe and junction lists of the layer control. The default buttons fill
' the header slider and color editors from one of several sources: the INI file, the workspace
' preferences, fixed factory values or this layer's new-object defaults. When LoadFlag is False,
' those handlers then copy the header values onto the selected rows and call SettingsSave(False).
' LoadFlag is shared by most handlers, so editors set while settings are loading change only the
' controls and trigger no row writes and no save. The remaining members custom-draw, sort and
' guard check boxes in both tree lists, route the selection menus to the matching toolbar buttons,
' and show or hide help tooltips through TTController.
Partial Public Class Workspace_Layers_PipeJunction_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Its members match the All, None, Invert, Workspace and Special items of the pipe and
    ''' junction selection menus handled below.
    ''' </summary>
    Friend Enum TreelistSelectionEnum
        None
        All
        Invert
        Workspace
        Special
    End Enum

    ''' <summary>
    ''' Pipe defaults from the INI file, falling back to preferences, are put into the header
    ''' editors and then onto the selected rows. PostEditor and CloseEditor commit and close any
    ''' cell edit still in progress before the rows are rewritten.
    ''' </summary>
    Private Sub tb_DefaultsPipeUser_Click(sender As Object, e As EventArgs) Handles tb_DefaultsPipeUser.Click
        Dim Thickness As Integer
        Dim Color As System.Drawing.Color = New Color()
        GetPipeINIDefaults(Thickness, Color)
        tbr_PipeThicknessHeader.Value = Thickness
        clr_PipeColorHeader.EditValue = Color
        TreeList_Pipes.PostEditor()
        TreeList_Pipes.CloseEditor()
        ' While settings are loading, only the header editors change; rows are left alone and
        ' nothing is saved.
        If LoadFlag = False Then
            ' TreeList.Nodes holds only the root-level nodes, so child nodes are not visited.
            For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Pipes.Nodes
                If Node.IsSelected = True Then
                    Node.SetValue(cl_PipeColor, clr_PipeColorHeader.EditValue)
                    Node.SetValue(cl_PipeThickness, tbr_PipeThicknessHeader.Value)
                End If
            Next Node
            Call SettingsSave(False)
        End If
    End Sub

    ''' <summary>
    ''' Both values are first set from the workspace preferences, and then each one is replaced only
    ''' if its own key is found in the section. For example, if the section has "PipeColor" but no
    ''' "Pipe Thickness", the color comes from the file and the thickness stays at
    ''' WorkspacePref.PipeLineThickness.
    ''' </summary>
    Private Sub GetPipeINIDefaults(ByRef Thickness As Integer, ByRef Color As System.Drawing.Color)
        'Read the values from the INI file
        Dim FileNo As Integer
        FileNo = FreeFile()
        ' The file is opened for shared reading, so other handles on the INI file do not block
        ' this read.
        FileOpen(FileNo, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        'Load default values if section not found
        Thickness = WorkspacePref.PipeLineThickness
        Color = WorkspacePref.PipeColor

        'Then load All Objects Layer Settings
        Dim DBObj As CDatabaseObject = DatabaseObj(1)   ' the program reads its section headers through database object 1
        Dim Sectionheader As String = DBObj.GetDBSectionHeader(5,)
        Dim MajorSect As Integer
        Dim MinorSect As Integer
        Dim InpStr As String
        Dim Line As String
        ' When the section is missing, MajorSect comes back 0 and the preference values set above
        ' are what the caller receives.
        ModelFileRead_Mod.LoadHeadingData(FileNo, Sectionheader, MajorSect)
        If MajorSect = 0 Then '   section not found
            ' The file is closed on this early exit as well as at the end, so neither path leaves
            ' the file number open.
            FileClose({FileNo})
            Exit Sub
        End If

        'PipeColor
        Sectionheader = "PipeColor"
        ' This runs only once LoadHeadingData has found the section. A MinorSect above 0 is the
        ' only thing that selects the file value over the fallback.
        GetInputLine(Sectionheader, MinorSect, InpStr, Line)
        If MinorSect > 0 Then
            ' The color is stored as an OLE color integer with red in the low byte. For example, a
            ' stored 255 gives pure red.
            Color = System.Drawing.ColorTranslator.FromOle(CInteger(InpStr))
        End If
        'Pipe Thickness
        Sectionheader = "Pipe Thickness"
        GetInputLine(Sectionheader, MinorSect, InpStr, Line)
        If MinorSect > 0 Then
            Thickness = CInteger(InpStr)
        End If

        'All done for the Pipes
        FileClose({FileNo})
    End Sub


    ''' <summary>
    ''' These factory values, thickness 3 and this gray, are also set for new-object defaults in
    ''' m_DefaultsRENVEVIA_Click and should stay the same there.
    ''' </summary>
    Private Sub tb_DefaultsPipeRENVEVIA_Click(sender As Object, e As EventArgs) Handles tb_DefaultsPipeRENVEVIA.Click
        tbr_PipeThicknessHeader.Value = 3
        ' &H808080 has the same byte, 128, for red, green and blue, so it is the mid gray that
        ' Color.Gray also gives in m_DefaultsRENVEVIA_Click.
        clr_PipeColorHeader.EditValue = System.Drawing.ColorTranslator.FromOle(&H808080)
        TreeList_Pipes.PostEditor()
        TreeList_Pipes.CloseEditor()
        If LoadFlag = False Then
            For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Pipes.Nodes
                If Node.IsSelected = True Then
                    Node.SetValue(cl_PipeColor, clr_PipeColorHeader.EditValue)
                    Node.SetValue(cl_PipeThickness, tbr_PipeThicknessHeader.Value)
                End If
            Next Node
            Call SettingsSave(False)
        End If
    End Sub


    ''' <summary>
    ''' The header color is set to Transparent because junction rows receive a color that depends on
    ''' each junction's type, not the header color. The size comes from the INI file or from
    ''' preferences.
    ''' </summary>
    Private Sub tb_DefaultsJctUser_Click(sender As Object, e As EventArgs) Handles tb_DefaultsJctUser.Click
        Dim Size As Integer
        GetJctINIDefaults(Size)
        tbr_JctSizeHeader.Value = Size
        clr_JctColorHeader.EditValue = Color.Transparent
        TreeList_Jcts.PostEditor()
        TreeList_Jcts.CloseEditor()
        If LoadFlag = False Then

            Dim cl As Color
            Dim JctIndex As Integer
            For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Jcts.Nodes

                'Get the color to apply
                JctIndex = CInt(Node.GetValue(cl_JctTag))
                ' The row's tag is mapped through JctIndexFromTag to a JctObj entry, and that
                ' entry's JctType selects the ToolboxData record for the color.
                cl = ToolboxData(JctObj(Workspace_Mod.JctIndexFromTag(JctIndex)).JctType).RevertDefaultColor
                ' Comparing a Color to Nothing tests for the default empty Color, so an unset
                ' RevertDefaultColor falls back to AFTDefaultColor.
                If cl = Nothing Then
                    cl = ToolboxData(JctObj(Workspace_Mod.JctIndexFromTag(JctIndex)).JctType).AFTDefaultColor
                End If

                'Set the row
                If Node.IsSelected = True Then
                    Node.SetValue(cl_JctColor, cl)
                    Node.SetValue(cl_JctSize, tbr_JctSizeHeader.Value)
                End If
            Next Node
            Call SettingsSave(False)
        End If
    End Sub

    ''' <summary>
    ''' The preference value and the INI value are both used as indices into JunctionSizesPct, and
    ''' only the looked-up entry reaches the caller.
    ''' </summary>
    Private Sub GetJctINIDefaults(ByRef Size As Integer)
        'Read the values from the INI file
        Dim FileNo As Integer
        FileNo = FreeFile()
        FileOpen(FileNo, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        'Load default values if section not found
        Size = JunctionSizesPct(WorkspacePref.JunctionIconSize)

        'Then load All Objects Layer Settings
        Dim DBObj As CDatabaseObject = DatabaseObj(1)   ' the program reads its section headers through database object 1
        Dim Sectionheader As String = DBObj.GetDBSectionHeader(5,)
        Dim MajorSect As Integer
        Dim MinorSect As Integer
        Dim InpStr As String
        Dim Line As String
        ModelFileRead_Mod.LoadHeadingData(FileNo, Sectionheader, MajorSect)
        If MajorSect = 0 Then '   section not found
            FileClose({FileNo})
            Exit Sub
        End If

        'Size
        Sectionheader = "Junction Size"
        GetInputLine(Sectionheader, MinorSect, InpStr, Line)
        If MinorSect > 0 Then
            Size = JunctionSizesPct(CInteger(InpStr))
        End If

        'All done for the Junctions
        FileClose({FileNo})
    End Sub

    Private Sub tb_DefaultsJctRENVEVIA_Click(sender As Object, e As EventArgs) Handles tb_DefaultsJctRENVEVIA.Click
        ' The factory size 4 goes straight onto the slider without JunctionSizesPct, the same as
        ' in m_DefaultsRENVEVIA_Click.
        tbr_JctSizeHeader.Value = 4
        clr_JctColorHeader.EditValue = Color.Transparent
        TreeList_Jcts.PostEditor()
        TreeList_Jcts.CloseEditor()
        If LoadFlag = False Then
            Dim cl As Color
            Dim JctIndex As Integer
            For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Jcts.Nodes

                'Get the color to apply
                JctIndex = CInt(Node.GetValue(cl_JctTag))
                ' Unlike the user defaults, the factory button always uses AFTDefaultColor and
                ' never checks RevertDefaultColor.
                cl = ToolboxData(JctObj(Workspace_Mod.JctIndexFromTag(JctIndex)).JctType).AFTDefaultColor

                'Set the row
                If Node.IsSelected = True Then
                    Node.SetValue(cl_JctColor, cl)
                    Node.SetValue(cl_JctSize, tbr_JctSizeHeader.Value)
                End If
            Next Node
            Call SettingsSave(False)
        End If
    End Sub


    Private Sub tb_DefaultsPipe_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tb_DefaultJct_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub TreeList_CellValueChanged(sender As Object, e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles TreeList_Pipes.CellValueChanged, TreeList_Jcts.CellValueChanged

    End Sub


    ''' <summary>
    ''' This check-box editor belongs to the junction list. The toggle is committed to the cell
    ''' before saving, so the save sees the new checked state.
    ''' </summary>
    Private Sub RepositoryItemCheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles RepositoryItemCheckEdit1.CheckedChanged
        If LoadFlag = False Then
            TreeList_Jcts.PostEditor()
            TreeList_Jcts.CloseEditor()
            Call SettingsSave(False)
        End If
    End Sub

    ''' <summary>
    ''' This check-box editor belongs to the pipe list and is handled the same way as the junction
    ''' one above.
    ''' </summary>
    Private Sub RepositoryItemCheckEdit2_CheckedChanged(sender As Object, e As EventArgs) Handles RepositoryItemCheckEdit2.CheckedChanged
        If LoadFlag = False Then
            TreeList_Pipes.PostEditor()
            TreeList_Pipes.CloseEditor()
            Call SettingsSave(False)
        End If
    End Sub


    Private Sub chk_ShowOtherScenarioObjects_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ShowOtherScenarioObjects.CheckedChanged
        If LoadFlag = False Then
            ' Changing this option reloads the settings for CurrentLayerNode, but only when the
            ' change happens outside loading.
            Call SettingsLoad(CurrentLayerNode)
        End If
    End Sub

    ''' <summary>
    ''' Every cell of a selected node is painted with the selected-row background taken from the
    ''' list's current paint appearance.
    ''' </summary>
    Private Sub TreeList_NodeCellStyle(sender As Object, e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TreeList_Pipes.NodeCellStyle, TreeList_Jcts.NodeCellStyle
        Dim tl As DevExpress.XtraTreeList.TreeList = CType(sender, DevExpress.XtraTreeList.TreeList)
        If e.Node.IsSelected = True Then
            e.Appearance.BackColor = tl.ViewInfo.PaintAppearance.SelectedRow.BackColor
        End If
    End Sub

    ''' <summary>
    ''' The default check box is replaced with one of three images. Image 0 means unchecked, image 1
    ''' means checked on an ordinary layer, and image 2 means checked on layer ID 1. Each image is
    ''' drawn 16 by 16 and 2 pixels down, and Handled stops the built-in check box from being drawn.
    ''' </summary>
    Private Sub TreeList_CustomDrawNodeCheckBox(sender As Object, e As DevExpress.XtraTreeList.CustomDrawNodeCheckBoxEventArgs) Handles TreeList_Pipes.CustomDrawNodeCheckBox, TreeList_Jcts.CustomDrawNodeCheckBox
        If e.Node.Checked = True Then
            If CurrentLayerRow.LayerID = 1 Then
                e.Graphics.DrawImage(Me.ImageCollection1.Images(2), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
            Else
                e.Graphics.DrawImage(Me.ImageCollection1.Images(1), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
            End If
        Else
            e.Graphics.DrawImage(Me.ImageCollection1.Images(0), e.Bounds.X, e.Bounds.Y + 2, 16, 16)
        End If
        e.Handled = True
    End Sub


    Private Sub btn_Defaults_Click(sender As Object, e As EventArgs) Handles btn_Defaults.Click
        ' The split menu opens at the button's left edge, just under its bottom edge and raised by
        ' 6 pixels.
        btn_Defaults.SplitMenuStrip.Show(New Point(btn_Defaults.PointToScreen(New Point(0, 0)).X, btn_Defaults.PointToScreen(New Point(0, btn_Defaults.Height)).Y - 6))
    End Sub


    ''' <summary>
    ''' The new-object default controls are filled from preferences, with the junction size going
    ''' through JunctionSizesPct. This handler saves whether or not LoadFlag is set. Changing the
    ''' color can also raise clr_PipeColorDefault_EditValueChanged, which saves again when LoadFlag
    ''' is False.
    ''' </summary>
    Private Sub m_DefaultsUser_Click(sender As Object, e As EventArgs) Handles m_DefaultsUser.Click
        tbr_PipeThicknessDefault.Value = WorkspacePref.PipeLineThickness
        clr_PipeColorDefault.EditValue = WorkspacePref.PipeColor
        tbr_JctSizeDefault.Value = JunctionSizesPct(WorkspacePref.JunctionIconSize)
        Call SettingsSave(False)
    End Sub

    Private Sub btn_Defaults_Paint(sender As Object, e As PaintEventArgs) Handles btn_Defaults.Paint
        e.Graphics.Clear(SystemColors.Control)
    End Sub

    ''' <summary>
    ''' This handler calls no SettingsSave itself. A change in the pipe color reaches the save
    ''' through clr_PipeColorDefault_EditValueChanged.
    ''' </summary>
    Private Sub m_DefaultsRENVEVIA_Click(sender As Object, e As EventArgs) Handles m_DefaultsRENVEVIA.Click
        tbr_PipeThicknessDefault.Value = 3
        clr_PipeColorDefault.EditValue = Color.Gray
        tbr_JctSizeDefault.Value = 4
    End Sub

    ''' <summary>
    ''' The junction rows take the layer's new-object size and the UserDefaultColor of each
    ''' junction's type.
    ''' </summary>
    Private Sub tb_DefaultsJctLayer_Click(sender As Object, e As EventArgs) Handles tb_DefaultsJctLayer.Click
        tbr_JctSizeHeader.Value = tbr_JctSizeDefault.Value
        clr_JctColorHeader.EditValue = Color.Transparent
        TreeList_Jcts.PostEditor()
        TreeList_Jcts.CloseEditor()
        If LoadFlag = False Then
            Dim cl As Color
            Dim JctIndex As Integer
            For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Jcts.Nodes

                'Get the color to apply
                JctIndex = CInt(Node.GetValue(cl_JctTag))
                ' Only UserDefaultColor is used here, with no fallback to another toolbox color.
                cl = ToolboxData(JctObj(Workspace_Mod.JctIndexFromTag(JctIndex)).JctType).UserDefaultColor

                'Set the row
                If Node.IsSelected = True Then
                    Node.SetValue(cl_JctColor, cl)
                    Node.SetValue(cl_JctSize, tbr_JctSizeHeader.Value)
                End If
            Next Node
            Call SettingsSave(False)
        End If
    End Sub

    ''' <summary>
    ''' The pipe rows take the layer's new-object thickness and color.
    ''' </summary>
    Private Sub tb_DefaultsPipeLayer_Click(sender As Object, e As EventArgs) Handles tb_DefaultsPipeLayer.Click
        tbr_PipeThicknessHeader.Value = tbr_PipeThicknessDefault.Value
        clr_PipeColorHeader.EditValue = clr_PipeColorDefault.EditValue
        TreeList_Pipes.PostEditor()
        TreeList_Pipes.CloseEditor()
        If LoadFlag = False Then
            For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList_Pipes.Nodes
                If Node.IsSelected = True Then
                    Node.SetValue(cl_PipeColor, clr_PipeColorHeader.EditValue)
                    Node.SetValue(cl_PipeThickness, tbr_PipeThicknessHeader.Value)
                End If
            Next Node
            Call SettingsSave(False)
        End If
    End Sub

    ''' <summary>
    ''' On layer ID 1, setting CanCheck to False blocks every check toggle. The tooltip wording is
    ''' picked from whichever list raised the event.
    ''' </summary>
    Private Sub TreeList__BeforeCheckNode(sender As Object, e As DevExpress.XtraTreeList.CheckNodeEventArgs) Handles TreeList_Pipes.BeforeCheckNode, TreeList_Jcts.BeforeCheckNode
        If CurrentLayerRow.LayerID = 1 Then 'All Objects layer cannot be edited or hidden
            e.CanCheck = False
            Dim HeaderText As String
            If sender Is TreeList_Pipes Then
                HeaderText = "pipes"
            Else
                HeaderText = "junctions"
            End If
            ShowTooltip("All Objects Layer Info",
                "On the All Objects Layer, " & HeaderText & " cannot be hidden. The All Objects Layer always shows all " & HeaderText & " so that the user can quickly see all " & HeaderText & " on the Workspace.")
        End If
    End Sub

    ''' <summary>
    ''' Only the name and color columns get a custom order, and every other column keeps the list's
    ''' own sorting. Any conversion failure leaves e.Result as it was.
    ''' </summary>
    Private Sub TreeList_Pipes_CustomColumnSort(sender As Object, e As DevExpress.XtraTreeList.CustomColumnSortEventArgs) Handles TreeList_Pipes.CustomColumnSort
        If Not (e.Column Is cl_PipeName Or e.Column Is cl_PipeColor) Then
            Exit Sub
        End If
        Dim Value1 As Integer
        Dim Value2 As Integer
        Try
            If e.Column Is cl_PipeName Then
                'Return value based on list index
                Value1 = CInt((CStr(e.NodeValue1).Split(" "c))(0))
                Value2 = CInt((CStr(e.NodeValue2).Split(" "c))(0))

            ElseIf e.Column Is cl_PipeColor Then
                ' Colors are ordered by their OLE integer, which lies between 0 and &HFFFFFF, so
                ' the subtraction below cannot overflow.
                Value1 = System.Drawing.ColorTranslator.ToOle(CType(e.NodeValue1, Color))
                Value2 = System.Drawing.ColorTranslator.ToOle(CType(e.NodeValue2, Color))
            End If

            e.Result = Value1 - Value2
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Junctions follow the same ordering rules as pipes, using the junction name and color
    ''' columns.
    ''' </summary>
    Private Sub TreeList_Jcts_CustomColumnSort(sender As Object, e As DevExpress.XtraTreeList.CustomColumnSortEventArgs) Handles TreeList_Jcts.CustomColumnSort
        If Not (e.Column Is cl_JctName Or e.Column Is cl_JctColor) Then
            Exit Sub
        End If
        Dim Value1 As Integer
        Dim Value2 As Integer
        Try
            If e.Column Is cl_JctName Then
                'Return value based on list index
                Value1 = CInt((CStr(e.NodeValue1).Split(" "c))(0))
                Value2 = CInt((CStr(e.NodeValue2).Split(" "c))(0))

            ElseIf e.Column Is cl_JctColor Then
                Value1 = System.Drawing.ColorTranslator.ToOle(CType(e.NodeValue1, Color))
                Value2 = System.Drawing.ColorTranslator.ToOle(CType(e.NodeValue2, Color))
            End If

            e.Result = Value1 - Value2
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Removing the header's inner elements and stretching the caption to the full header bounds
    ''' lets the caption use the whole width. Handled is not set, so the list still draws the header
    ''' using these changed arguments.
    ''' </summary>
    Private Sub TreeList_Pipes_CustomDrawColumnHeader(sender As Object, e As DevExpress.XtraTreeList.CustomDrawColumnHeaderEventArgs) Handles TreeList_Pipes.CustomDrawColumnHeader, TreeList_Jcts.CustomDrawColumnHeader
        Dim args As DevExpress.XtraTreeList.ViewInfo.ColumnInfo = e.ObjectArgs
        args.InnerElements.Clear()
        args.CaptionRect = New Rectangle(args.CaptionRect.X, args.CaptionRect.Y, args.Bounds.Width, args.Bounds.Height)
    End Sub

    ''' <summary>
    ''' Menu items are matched by name, and most of them forward to a toolbar button through
    ''' PerformClick, so the menu and the toolbar run the same handler.
    ''' </summary>
    Private Sub mPipeSelection_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mPipeSelection.ItemClicked
        Select Case e.ClickedItem.Name
            Case mPipe_All.Name
                tb_PipesAll.PerformClick()
            Case mPipe_None.Name
                tb_PipesNone.PerformClick()
            Case mPipe_Invert.Name
                tb_PipesInvert.PerformClick()
            Case mPipe_Wksp.Name
                tb_PipesWorkspace.PerformClick()
            Case mPipe_Special.Name
                tb_PipesSpecial.PerformClick()
            Case mPipe_ShownOnLayer.Name
                ' "Shown on layer" has no toolbar button in this switch and calls the selection
                ' helper directly.
                Call SelectObjsFromShown(objtypesEnum.objtypePipe)
        End Select
    End Sub

    Private Sub mJctSelection_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mJctSelection.ItemClicked
        Select Case e.ClickedItem.Name
            Case mJct_All.Name
                tb_JctsAll.PerformClick()
            Case mJct_None.Name
                tb_JctsNone.PerformClick()
            Case mJct_Invert.Name
                tb_JctsInvert.PerformClick()
            Case mJct_Wksp.Name
                tb_JctsWorkspace.PerformClick()
            Case mJct_Special.Name
                tb_JunctionsSpecial.PerformClick()
            Case mJct_ShownOnLayer.Name
                Call SelectObjsFromShown(objtypesEnum.objtypeJct)
        End Select
    End Sub

    ''' <summary>
    ''' The current selection is replaced with the root nodes whose check box is set. Any type other
    ''' than pipe selects in the junction list.
    ''' </summary>
    Private Sub SelectObjsFromShown(ByVal Type As objtypesEnum)
        Dim tl As DevExpress.XtraTreeList.TreeList
        If Type = objtypesEnum.objtypePipe Then
            tl = TreeList_Pipes
        Else
            tl = TreeList_Jcts
        End If

        tl.Selection.Clear()
        For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In tl.Nodes
            If Node.Checked = True Then
                tl.Selection.Add(Node)
            End If
        Next

    End Sub

    ''' <summary>
    ''' The hint opens 10 pixels right of the cursor and 30 pixels above it. AutoHide is off, so the
    ''' hint stays until a MouseLeave handler calls HideHint.
    ''' </summary>
    Private Sub ShowTooltip(ByVal Title As String, ByVal Tip As String, Optional ByVal Image As System.Drawing.Bitmap = Nothing)
        Dim Pt As Point = System.Windows.Forms.Cursor.Position
        Pt.X = Pt.X + 10
        Pt.Y = Pt.Y - 30
        Dim args As New DevExpress.Utils.ToolTipControllerShowEventArgs()
        args.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        args.Title = Title
        args.ToolTip = Tip
        args.ImageOptions.Image = Image
        args.ShowBeak = True
        args.AutoHide = False
        TTController.ShowHint(args, Pt)
    End Sub

    ''' <summary>
    ''' This hover handler is paired with the MouseLeave handler below, which is the one that closes
    ''' the hint.
    ''' </summary>
    Private Sub IMG_NewObjSettingsHelp_MouseHover(sender As Object, e As EventArgs) Handles IMG_NewObjSettingsHelp.MouseHover
        ShowTooltip("New Pipe/Junction Settings", "Any pipes/junctions added to the Workspace will be given these settings for this Layer automatically." & vbCrLf & vbCrLf & _
                    "For example, setting 'New Pipe Color' to blue will make any new pipes added to the Workspace be set as blue on this Layer.")
    End Sub
    Private Sub IMG_NewObjSettingsHelp_MouseLeave(sender As Object, e As EventArgs) Handles IMG_NewObjSettingsHelp.MouseLeave
        TTController.HideHint()
    End Sub

    Private Sub IMG_ListFromAllScenariosHelp_MouseHover(sender As Object, e As EventArgs) Handles IMG_ListFromAllScenariosHelp.MouseHover
        ShowTooltip("List Pipes && Junctions from All Scenarios", "This option allows you to view/edit Layer settings for pipes/junctions from all scenarios, even if they are not present in the active scenario." & vbCrLf & vbCrLf & _
                "NOTE: care should be taken when adjusting the Layer settings of pipes/junctions not in the active scenario, as changes will not be shown until a scenario with that pipe/junction is loaded and the pipe/junction is shown on this Layer.")
    End Sub
    Private Sub IMG_ListFromAllScenariosHelp_MouseLeave(sender As Object, e As EventArgs) Handles IMG_ListFromAllScenariosHelp.MouseLeave
        TTController.HideHint()
    End Sub

    Private Sub tb_PipesShown_Click(sender As Object, e As EventArgs) Handles tb_PipesShown.Click
        Call SelectObjsFromShown(objtypesEnum.objtypePipe)
    End Sub

    Private Sub tb_JctsShown_Click(sender As Object, e As EventArgs) Handles tb_JctsShown.Click
        Call SelectObjsFromShown(objtypesEnum.objtypeJct)
    End Sub

    ''' <summary>
    ''' Changing the new-pipe color saves immediately unless settings are loading.
    ''' </summary>
    Private Sub clr_PipeColorDefault_EditValueChanged(sender As Object, e As EventArgs) Handles clr_PipeColorDefault.EditValueChanged
        If LoadFlag = False Then
            Call SettingsSave(False)
        End If
    End Sub

End Class
