' Hosts the layer settings editor, where an accordion of groups and section elements chooses which
' section user control fills PNL_SectionUCSpace. SettingsLoad is the entry point for a layer tree
' node. It records the layer row, the pipe/junction settings row and the node, and filters the
' accordion to the layer's category. It then either hides the form for the general layer or shows
' the remembered section. Selection state is kept in two places that must stay in step:
' OpenToSection holds the section enum, and AccordionControl.Tag holds the selected element, whose
' own Tag is that enum. Group and element clicks route through AccordionElementClicked into
' ShowControl, which swaps the hosted control and refreshes the highlight colors.
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Ribbon.ViewInfo
Imports DevExpress.XtraBars.Navigation
Imports System.Drawing.Text
Imports C1.Win.C1FlexGrid

Public Class Workspace_Layers_Setup_Form
    ''' <summary>
    ''' Section to open on the next SettingsLoad. ShowControl stores every section it displays here,
    ''' and FilterLayerSetupToMode overrides it when the layer category does not offer the
    ''' remembered section.
    ''' </summary>
    Private OpenToSection As CurrentControlEnum = CurrentControlEnum.PipesAndJunctions

    ''' <summary>
    ''' These values are stored in each section element's Tag at load. ShowControl,
    ''' GetAccordionElementFromSection and the Help button read them back.
    ''' </summary>
    Friend Enum CurrentControlEnum
        None
        PipesAndJunctions
        DisplayTextControlPipes
        DisplayTextControlJcts
        DisplayTextObjects
        Annotations
        Drawings
        ColorMap
        ScenarioComparison

    End Enum

    'Element highlighting enumerations and variables
    Friend Enum GroupEnum
        ''' <summary>
        ''' Tags for the accordion groups, assigned in the Load handler.
        ''' </summary>
        PipesJcts
        DisplayText
        Annotations
        ColorMap
        ScenarioComparison
    End Enum


    ''' <summary>
    ''' Keyed by accordion element. AccordionElementClicked writes False for the clicked element
    ''' before its same-section check.
    ''' </summary>
    Private HighlightSection As New Dictionary(Of AccordionControlElement, Boolean)
    Private AlreadyHighlighted As New Dictionary(Of AccordionControlElement, Boolean)

    ' Control References

    Friend UC_PipeJunctions As New Workspace_Layers_PipeJunction_UC
    Friend UC_DisplayTextControl As New WorkspaceLayers_DisplayText_Form
    Friend UC_DisplayTextObjSels As New WorkspaceLayers_DisplayText_ObjSelections_UC
    ''' <summary>
    ''' Declared without New because its constructor takes a layer ID. ShowControl creates it when
    ''' the color map section opens.
    ''' </summary>
    Friend UC_ColorMap As WorkspaceLayers_ColorMap_Form
    Friend UC_Annotation As New WorkspaceLayers_Annotations_UC

    ' Loading flag to prevent events from firing inadvertantly during the time 
    ' in which controls are having their enable properties set
    Private LoadFlag As Boolean

    ''' <summary>
    ''' Layer being edited, taken from the Tag of the tree node passed to SettingsLoad.
    ''' </summary>
    Friend Property CurrentLayerRow As Workspace_Layers_DS.LayerRow
    ''' <summary>
    ''' Pipe/junction settings row for the same LayerID. It is Nothing if FindByLayerID finds no
    ''' matching row.
    ''' </summary>
    Friend Property CurrentLayerSettingRow As Workspace_Layers_DS.LayerSettingPipesJunctionsRow
    ''' <summary>
    ''' Passed to the section controls' SettingsLoad, and read for its LayerRow tag when the color
    ''' map control is built.
    ''' </summary>
    Friend Property CurrentLayerNode As DevExpress.XtraTreeList.Nodes.TreeListNode

    ' Methods
    Private Sub Workspace_Layers_Setup_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFonts(Me)
        ' Groups get AccordionGroupClicked and their direct child elements get
        ' AccordionElementClicked, so only two levels of the accordion are wired.
        For Each Group As AccordionControlElement In AccordionControl.Elements
            AddHandler Group.Click, AddressOf AccordionGroupClicked
            For Each element As AccordionControlElement In Group.Elements
                AddHandler element.Click, AddressOf AccordionElementClicked
            Next
        Next

        ' These Tags tie each accordion item to an enum, so the handlers can map a clicked element
        ' back to its section.
        Me.GRP_PipesJunctions.Tag = GroupEnum.PipesJcts
        Me.GRP_DisplayText.Tag = GroupEnum.DisplayText
        Me.GRP_AnnotationsDrawings.Tag = GroupEnum.Annotations
        Me.GRP_ColorMap.Tag = GroupEnum.ColorMap
        Me.GRP_ScenarioComparison.Tag = GroupEnum.ScenarioComparison

        Me.ACC_PipeJcts.Tag = CurrentControlEnum.PipesAndJunctions
        Me.ACC_TextParameters_Pipe.Tag = CurrentControlEnum.DisplayTextControlPipes
        Me.ACC_TextParameters_Jct.Tag = CurrentControlEnum.DisplayTextControlJcts
        Me.ACC_DisplayText_Objects.Tag = CurrentControlEnum.DisplayTextObjects
        Me.ACC_Annotations.Tag = CurrentControlEnum.Annotations
        Me.ACC_Drawings.Tag = CurrentControlEnum.Drawings
        Me.ACC_ColorMap.Tag = CurrentControlEnum.ColorMap
        Me.ACC_ScenarioComparison.Tag = CurrentControlEnum.ScenarioComparison

        'Check if a full app is present, Arrow or MOC, and change text for color map layer group and color map layer elem accordingly
        If GetAppNumber("") = appNumbers.appNumberImpulse Or GetAppNumber("") = appNumbers.appNumberXStream Then
            Me.GRP_ColorMap.Text = "Color Map/Animation"
            Me.ACC_ColorMap.Text = "       Color Map/Animation"
        End If

        'Go to general to start
        AccordionControl.Tag = ACC_PipeJcts
        AccordionElementClicked(ACC_PipeJcts, Nothing)
        SetAccordionColors(ACC_PipeJcts)
    End Sub


    ''' <summary>
    ''' The caller must pass a node whose Tag is a Workspace_Layers_DS.LayerRow, because both the ID
    ''' comparison and the assignment below use that Tag as a layer row.
    ''' </summary>
    Friend Function SettingsLoad(LayerNode As DevExpress.XtraTreeList.Nodes.TreeListNode)

        If CurrentLayerRow Is Nothing Then
            'This layer is not selected
        Else
            ' Switching to a different layer calls SettingsSave first; reselecting the same
            ' LayerID skips it.
            If CurrentLayerRow.LayerID = CType(LayerNode.Tag, Workspace_Layers_DS.LayerRow).LayerID Then
                'This layer is already selected
            Else
                'Save Current Layer
                SettingsSave()
            End If
        End If

        CurrentLayerRow = LayerNode.Tag
        CurrentLayerSettingRow = WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(CurrentLayerRow.LayerID)
        CurrentLayerNode = LayerNode
        ' Filtering runs before ShowControl because it may rewrite OpenToSection. For example, a
        ' ColorResultsAnimations layer always opens the ColorMap section.
        FilterLayerSetupToMode(CurrentLayerRow.LayerCategory)

        ' A LayerID below 1, such as 0, marks the general settings layer, so the form is hidden
        ' instead of populated.
        If CurrentLayerRow.LayerID < 1 Then
            'layer is general settings layer
            Me.Hide()
        Else
            Me.Enabled = True
            ShowControl(OpenToSection)
            ' Runs after the section control is shown, keyed by the new layer's ID.
            LayerDisplayTextSyncCurrentObjectsToLayerID(CurrentLayerRow.LayerID)
            Me.Text = "Layer Settings - " & CurrentLayerRow.LayerName
        End If

    End Function

    Friend Sub SettingsSave()
        'This sub is intentionally empty.  Each Layer subform calls the 
        'current layer SettingsSave upon closing.  I left this sub and member
        'call within the subforms just in case something needs to happen 
        'when switching subforms down the road.
    End Sub

    ''' <summary>
    ''' Hides every top-level group, then reveals only those the category allows. It also points
    ''' OpenToSection and AccordionControl.Tag at an element in a shown group, so ShowControl opens
    ''' a section the category offers.
    ''' </summary>
    Private Sub FilterLayerSetupToMode(ByVal Mode As LayerCategoryEnum)
        'Hides or unhides elements on the tree according to the current
        'simulation mode

        'Hide them all
        For Each child As AccordionControlElement In AccordionControl.Elements
            child.Visible = False
        Next

        'Standard Layers
        Select Case Mode
            Case LayerCategoryEnum.Standard
                ' A Standard layer keeps a remembered pipe, text or annotation section. It falls
                ' back to PipesAndJunctions when the previous layer left ColorMap or
                ' ScenarioComparison selected.
                If OpenToSection = CurrentControlEnum.ColorMap Or OpenToSection = CurrentControlEnum.ScenarioComparison Then
                    'Force a section change
                    OpenToSection = CurrentControlEnum.PipesAndJunctions
                    AccordionControl.Tag = ACC_PipeJcts
                End If
                GRP_PipesJunctions.Visible = True
                GRP_DisplayText.Visible = True
                GRP_AnnotationsDrawings.Visible = True
            Case LayerCategoryEnum.ColorResultsAnimations
                OpenToSection = CurrentControlEnum.ColorMap
                AccordionControl.Tag = ACC_ColorMap
                GRP_ColorMap.Visible = True
            Case LayerCategoryEnum.ScenarioComparison
                OpenToSection = CurrentControlEnum.ScenarioComparison
                AccordionControl.Tag = ACC_ScenarioComparison
                GRP_ScenarioComparison.Visible = True
            ' Any other category leaves every group hidden and the remembered section unchanged.
            Case Else
                'This is a general settings layer; maybe don't show any analysis specific setups in the future
        End Select


    End Sub


    Private Sub BTN_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Swaps the hosted section. The panel is hidden during the swap, the previous controls are
    ''' removed and disposed, and the new control is docked to fill and loaded from
    ''' CurrentLayerNode. The title separator is then reattached and the matching accordion element
    ''' highlighted.
    ''' </summary>
    Friend Sub ShowControl(ByVal CurrentControl As CurrentControlEnum)
        OpenToSection = CurrentControl
        PNL_SectionSpace.Visible = False
        ' Controls are copied to a list first because the collection is cleared before the loop
        ' disposes them.
        Dim OldControls As New List(Of Control)
        For Each OldControl As Control In PNL_SectionUCSpace.Controls
            OldControls.Add(OldControl)
        Next
        PNL_SectionUCSpace.Controls.Clear()
        For Each OldControl As Control In OldControls
            ' UC_PipeJunctions is kept for reuse. PNL_TitleSeparator is detached from the outgoing
            ' control before Dispose, because disposing a parent also disposes its child controls
            ' and the separator must survive to be moved onto the next section.
            If OldControl IsNot UC_PipeJunctions AndAlso OldControl IsNot PNL_TitleSeparator Then
                OldControl.Controls.Remove(PNL_TitleSeparator)
                OldControl.Dispose()
            End If
        Next

        'Add the user control for the selected section
        Select Case CurrentControl
            ' The reused control is reloaded each time so it reflects the current layer.
            Case CurrentControlEnum.PipesAndJunctions
                UC_PipeJunctions.Dock = DockStyle.Fill
                PNL_SectionUCSpace.Controls.Add(UC_PipeJunctions)
                UC_PipeJunctions.Show()
                UC_PipeJunctions.SettingsLoad(CurrentLayerNode)

                Exit Select

            ' Both display-text elements share one form type, and Usage picks pipe or junction
            ' mode from the chosen element.
            Case CurrentControlEnum.DisplayTextControlPipes, CurrentControlEnum.DisplayTextControlJcts
                UC_DisplayTextControl = New WorkspaceLayers_DisplayText_Form
                UC_DisplayTextControl.Dock = DockStyle.Fill
                UC_DisplayTextControl.Usage = If(CurrentControl = CurrentControlEnum.DisplayTextControlPipes,
                    WorkspaceLayers_DisplayText_Form.FormUsage.Pipe,
                    WorkspaceLayers_DisplayText_Form.FormUsage.Junction)
                PNL_SectionUCSpace.Controls.Add(UC_DisplayTextControl)
                UC_DisplayTextControl.Show()

                Exit Select

            Case CurrentControlEnum.DisplayTextObjects
                UC_DisplayTextObjSels = New WorkspaceLayers_DisplayText_ObjSelections_UC
                UC_DisplayTextObjSels.Dock = DockStyle.Fill
                PNL_SectionUCSpace.Controls.Add(UC_DisplayTextObjSels)
                UC_DisplayTextObjSels.Show()
                UC_DisplayTextObjSels.SettingsLoad(CurrentLayerNode)

            Case CurrentControlEnum.ColorMap
                ' The layer ID comes from the node's LayerRow tag and is passed to the
                ' constructor.
                Dim CMlayerID As Integer = CType(CurrentLayerNode.Tag, Workspace_Layers_DS.LayerRow).LayerID
                UC_ColorMap = New WorkspaceLayers_ColorMap_Form(CMlayerID)
                UC_ColorMap.Dock = DockStyle.Fill
                PNL_SectionUCSpace.Controls.Add(UC_ColorMap)
                UC_ColorMap.Show()

            Case CurrentControlEnum.Annotations
                UC_Annotation = New WorkspaceLayers_Annotations_UC
                UC_Annotation.Dock = DockStyle.Fill
                PNL_SectionUCSpace.Controls.Add(UC_Annotation)
                UC_Annotation.Show()
                UC_Annotation.SettingsLoad(CurrentLayerNode)


        End Select


        'the title separator must be on top of uc being loaded so this adds it to the uc if it's not there
        If PNL_SectionUCSpace.Controls.Count > 0 Then
            If PNL_SectionUCSpace.Controls(0).Controls.Contains(PNL_TitleSeparator) = False Then
                PNL_SectionUCSpace.Controls(0).Controls.Add(PNL_TitleSeparator)
            End If
        End If

        PNL_SectionSpace.Visible = True

        ' The highlight is derived from OpenToSection rather than from a clicked element, so calls
        ' coming from SettingsLoad also highlight the right element.
        SetAccordionColors(GetAccordionElementFromSection(OpenToSection))

        ' Only the modelIsSaved state is downgraded; any other save state is left as is.
        If ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved Then
            'Layer changes will not be saved in the file anyway so no need to erase the output
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        End If


    End Sub

    ''' <summary>
    ''' Builds a two-item SuperToolTip with HTML text allowed and 10 pixels between items: a title,
    ''' then a body with the image and text. It then assigns the tooltip to the given element.
    ''' </summary>
    Private Sub CreateAndAssignSuperTip(ByVal TitleText As String,
                                        ByVal BodyText As String,
                                        ByVal Image As System.Drawing.Bitmap,
                                        ByVal AccordionElementToAssign As AccordionControlElement)
        Dim w_tooltip As New SuperToolTip()

        w_tooltip.AllowHtmlText = DefaultBoolean.True
        Dim Title As New ToolTipTitleItem()
        Dim Item As New ToolTipItem()

        Title.Text = TitleText
        Item.Image = Image
        Item.Text = BodyText

        w_tooltip.Items.Add(Title)
        w_tooltip.Items.Add(Item)

        w_tooltip.DistanceBetweenItems = 10

        AccordionElementToAssign.SuperTip = w_tooltip
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' A click on a group header outside the expand arrow expands the group and opens its first
    ''' visible child, as if that child had been clicked.
    ''' </summary>
    Private Sub AccordionGroupClicked(sender As Object, e As EventArgs)
        Dim Group As AccordionControlElement
        Group = CType(sender, AccordionControlElement)
        If Group Is Nothing Then Exit Sub

        'are we clicking on the place where the group arrow is for expanding and collapse? if so, expand and collapse
        Dim ptCurr As Point = AccordionControl.PointToClient(System.Windows.Forms.Cursor.Position)

        ' The arrow band shifts with the scroll bar mode: X from 195 to 210 in Default mode, 179
        ' to 193 otherwise. For example, a click at X=200 in Default mode exits and leaves
        ' expanding to the control.
        If AccordionControl.ScrollBarMode = ScrollBarMode.Default Then
            If ptCurr.X > 194 And ptCurr.X < 211 Then
                'We are clicking on the triangle button, let the control do it's job expading and collapsing on its own
                Exit Sub
            End If
        Else
            If ptCurr.X > 178 And ptCurr.X < 194 Then
                'We are clicking on the triangle button, let the control do it's job expading and collapsing on its own
                Exit Sub
            End If
        End If

        ' Batches the expand into a single redraw.
        AccordionControl.BeginUpdate()

        'if not on expand button, expand
        Group.Expanded = True
        AccordionControl.EndUpdate()
        ' If no child is visible, the group expands but the shown section stays the same.
        If Group.Elements.Count > 0 Then
            For Each child As AccordionControlElement In Group.Elements

                If child.Visible Then
                    AccordionElementClicked(child, New EventArgs())
                    Exit Sub
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' AccordionControl.Tag holds the selected element, so its Tag is the current section. Clicking
    ''' that same section returns before ShowControl, so the control is not rebuilt.
    ''' </summary>
    Private Sub AccordionElementClicked(sender As Object, e As EventArgs)
        Dim AllOK As Boolean = True

        Dim LastTag As AnalysisSetup.Section = AccordionControl.Tag.Tag
        HighlightSection.Item(sender) = False
        If LastTag = sender.Tag Then Exit Sub  'this page is already selected; don't perform time consuming update again

        Dim LastControlAcc = CType(AccordionControl.Tag, AccordionControlElement)
        AllOK = True

        If AllOK Then
            AccordionControl.Tag = sender 'tag value for Acc current selection only, do not use for queries
            ShowControl(sender.tag)
            SetAccordionColors(sender)

        End If

    End Sub

    ''' <summary>
    ''' Resets only the visible second-level elements to the control color, then marks the passed
    ''' element LightGray as the selection.
    ''' </summary>
    Private Sub SetAccordionColors(ACC As AccordionControlElement)
        For Each child As AccordionControlElement In AccordionControl.Elements
            For Each subelem As AccordionControlElement In child.Elements
                If subelem.Visible Then subelem.Appearance.Normal.BackColor = SystemColors.Control

            Next
        Next
        ACC.Appearance.Normal.BackColor = Color.LightGray
    End Sub

    ''' <summary>
    ''' Inverse of the Tag assignments in Load. None has no case, so the function returns Nothing
    ''' for it.
    ''' </summary>
    Private Function GetAccordionElementFromSection(ByVal Section As CurrentControlEnum) As AccordionControlElement

        Select Case Section
            Case CurrentControlEnum.PipesAndJunctions
                Return ACC_PipeJcts
            Case CurrentControlEnum.DisplayTextControlPipes
                Return ACC_TextParameters_Pipe
            Case CurrentControlEnum.DisplayTextControlJcts
                Return ACC_TextParameters_Jct
            Case CurrentControlEnum.DisplayTextObjects
                Return ACC_DisplayText_Objects
            Case CurrentControlEnum.Annotations
                Return ACC_Annotations
            Case CurrentControlEnum.Drawings
                Return ACC_Drawings
            Case CurrentControlEnum.ColorMap
                Return ACC_ColorMap
            Case CurrentControlEnum.ScenarioComparison
                Return ACC_ScenarioComparison
        End Select
    End Function


    Private Sub BTN_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Help.Click

        ' Reads the section from the selected element's Tag. A section with no matching branch
        ' opens no help.
        Dim CurrentSection As Object = AccordionControl.Tag.Tag
        If CurrentSection = CurrentControlEnum.Annotations Then
            HelpSource.AFTHelp.Item(HelpSource.HelpEnum.Layers_SettingsAnnotations).OpenHelpFile()
        ElseIf CurrentSection = CurrentControlEnum.ColorMap Then
            HelpSource.AFTHelp.Item(HelpSource.HelpEnum.Layers_SettingsColorMap).OpenHelpFile
        ElseIf CurrentSection = CurrentControlEnum.DisplayTextControlJcts Then
            HelpSource.AFTHelp.Item(HelpSource.HelpEnum.Layers_SettingsDisplayTextControlJcts).OpenHelpFile
        ElseIf CurrentSection = CurrentControlEnum.DisplayTextControlPipes Then
            HelpSource.AFTHelp.Item(HelpSource.HelpEnum.Layers_SettingsDisplayTextControlPipes).OpenHelpFile
        ElseIf CurrentSection = CurrentControlEnum.DisplayTextObjects Then
            HelpSource.AFTHelp.Item(HelpSource.HelpEnum.Layers_SettingsDisplayTextObjects).OpenHelpFile
        ElseIf CurrentSection = CurrentControlEnum.Drawings Then
            HelpSource.AFTHelp.Item(HelpSource.HelpEnum.Layers_SettingsDrawings).OpenHelpFile
        ElseIf CurrentSection = CurrentControlEnum.PipesAndJunctions Then
            HelpSource.AFTHelp.Item(HelpSource.HelpEnum.Layers_SettingsPipesAndJunctions).OpenHelpFile
        ElseIf CurrentSection = CurrentControlEnum.ScenarioComparison Then
            HelpSource.AFTHelp.Item(HelpSource.HelpEnum.Layers_SettingsScenarioComparison).OpenHelpFile
        End If

    End Sub

    ''' <summary>
    ''' Runs on both show and hide but acts only when the form becomes hidden. Any exception from
    ''' activating FORMMDI is swallowed.
    ''' </summary>
    Private Sub Workspace_Layers_Setup_Form_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        'force focus back to mdi so that keyboard shortcuts work
        Try
            If Me.Visible Then Exit Sub
            FORMMDI.Activate()
        Catch
        End Try
    End Sub
End Class
