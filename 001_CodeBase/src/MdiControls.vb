' Hosts a top tab strip (scenario, graph list, properties) above a bottom pane holding the
' overview map and checklist pages. Changing the top tab updates this window's caption, the dock
' panel title, the form icon and FormMDI.LastActiveSideTab, and deactivates the graph guide on any
' page but the graph list. The rbOverview and rbCheckList buttons both run through
' ShowMapOrChecklist. It shows or hides the bottom pages and collapses the pane, and it points the
' overview map at the visual report or workspace diagram. Every resize path ends in resizeme, and
' a BackColor change pushes colour and the docking controller's skin to the child controls.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class MDIControls

    ''' <summary>
    ''' Side and pinning the panel asks for (the main window's ScenarioPanelDock).
    ''' </summary>
    Friend Property ShowHint As RENVEVIADock.Docking.DockState

    ''' <summary>
    ''' Holds the icon last built from a tab image, so the old one can be disposed when a newer one
    ''' replaces it as Me.Icon.
    ''' </summary>
    Private tabIcon As System.Drawing.Icon

    Private Sub tabTop_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTop.Resize
        resizeme()
    End Sub

    ''' <summary>
    ''' Runs in three separate Try blocks, so a failure while setting the caption does not stop the
    ''' icon update or the final resizeme.
    ''' </summary>
    Private Sub C1DockingTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTop.SelectedPageChanged
        Try
            ' This stops scenarios or other tabs from displaying graph bars.
            If FormGraphGuide Is Nothing Then
            ElseIf tabTop.SelectedTabPage Is tbGraphList Then
                'OK to do nothing
            Else
                FormGraphGuide.DeactivateGuide()
            End If

            'this sets the window caption to whatever text the tab has
            If tabTop.SelectedTabPage Is Nothing Then
                ' With no selected page, only LastActiveSideTab changes, falling back to
                ' tbScenario, and both captions stay as they were.
                FormMDI.LastActiveSideTab = tbScenario
            Else
                Text = tabTop.SelectedTabPage.Text
                If tabTop.SelectedTabPage Is tbGraphList Then
                    FormMDI.DockLayer.DockPanelScenario.Text = " Graph List Manager"
                    ' ReInit(True) runs only when the specs tab is hidden, and FormGraph is
                    ' repainted either way.
                    If FormGraphData.tab_Specs.Visible Then
                    Else
                        FormGraphData.ReInit(True)
                    End If
                    FormGraph.Invalidate()
                ElseIf tabTop.SelectedTabPage Is tbScenario Then
                    FormMDI.DockLayer.DockPanelScenario.Text = " Scenario Manager"
                ElseIf tabTop.SelectedTabPage Is tbProperties Then
                    ' Tab text already starting with "Properties" is used as is; otherwise it is
                    ' prefixed, so a tab reading "Pump 3" gives " Properties - Pump 3".
                    If FormMDIControls.tbProperties.Text.StartsWith("Properties") = True Then
                        FormMDI.DockLayer.DockPanelScenario.Text = " " + tabTop.SelectedTabPage.Text
                    Else
                        FormMDI.DockLayer.DockPanelScenario.Text = " Properties - " + FormMDIControls.tbProperties.Text
                    End If
                Else
                    FormMDI.DockLayer.DockPanelScenario.Text = " " + tabTop.SelectedTabPage.Text
                End If
                FormMDI.LastActiveSideTab = tabTop.SelectedTabPage ' This is the active tab
            End If
        Catch

        End Try

        Try
            ' The icon is built from a clone, not the tab's own image; if no page or image exists,
            ' the exception is swallowed and the icon stays as it was.
            Dim temp_bitmap As Bitmap = DirectCast(tabTop.SelectedTabPage.Image.Clone(), Bitmap)
            If temp_bitmap Is Nothing Then
            Else
                Dim newIcon As System.Drawing.Icon = MakeOwnedIcon(temp_bitmap)
                Me.Icon = newIcon
                ' The previous icon is disposed only after the new one is assigned, so the form
                ' never holds a disposed icon.
                If tabIcon IsNot Nothing Then tabIcon.Dispose()
                tabIcon = newIcon
            End If
        Catch ex As Exception
        End Try

        Try
        Catch
        End Try


        resizeme()
    End Sub


    ''' <summary>
    ''' Flips the button's pressed state itself, then reuses the click handler so the menu path
    ''' behaves like a button click.
    ''' </summary>
    Friend Sub tb_View_ShowMap_Click()
        rbOverview.Pressed = Not rbOverview.Pressed
        tbShowMap_Click(rbOverview, Nothing)
    End Sub

    Private Sub tbShowMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOverview.Click
        ShowMapOrChecklist()

        ' Only a press selects the overview page; a release leaves ShowMapOrChecklist to hide it.
        If rbOverview.Pressed Then
            tabBottom.SelectedTabPage = tbOverview
        End If
    End Sub

    Private Sub SB_ModelReadyToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCheckList.Click
        ShowMapOrChecklist()

        If rbCheckList.Pressed Then
            tabBottom.SelectedTabPage = tbChecklist
        End If

    End Sub

    Public Sub ShowMapOrChecklist()
        ' The bottom pane collapses only when both buttons are released, and each page's
        ' visibility follows its own button.
        If rbCheckList.Pressed Or rbOverview.Pressed Then
            SplitContainer1.Panel2Collapsed = False
        Else
            SplitContainer1.Panel2Collapsed = True
        End If
        If rbCheckList.Pressed Then
            tbChecklist.PageVisible = True
        Else
            tbChecklist.PageVisible = False
        End If
        If rbOverview.Pressed Then
            tbOverview.PageVisible = True
        Else
            tbOverview.PageVisible = False
        End If
        ' Switching away and back raises SelectedPageChanged twice, so the caption, icon and
        ' graph-guide logic all run again.
        If tabTop.SelectedTabPage Is tbGraphList Then
            'Toggling pages clears out the temp shape for draggable flowlinks, because items
            'dragged from a tab to the scenario window to create flowlinks are drawn in
            tabTop.SelectedTabPage = tbScenario
            tabTop.SelectedTabPage = tbGraphList

        End If
        ' The overview map follows the visual report diagram only while that is the primary
        ' window; any other state uses the workspace diagram.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
            FormOverview.DiagramMap.Observed = CType(FORMVisual.DiagramVR, Northwoods.Go.GoView)
            FormOverview.Text = "Visual Report Overview"
        Else
            FormOverview.DiagramMap.Observed = CType(FORMWorkspace.DiagramWS, Northwoods.Go.GoView)
            FormOverview.Text = "Workspace Overview"
        End If
    End Sub


    ''' <summary>
    ''' The tabs and group control copy their skin and mask colour from BarAndDockingController1,
    ''' while the checklist and split container use MDIBackColorLight instead of BackColor.
    ''' </summary>
    Private Sub MDIControls_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged

        Label1.BackColor = BackColor
        tabTop.BackColor = BackColor
        tabBottom.BackColor = BackColor
        tbChecklist.BackColor = FormMDI.MDIBackColorLight
        tabTop.BackColor = BackColor

        tbOverview.BackColor = BackColor
        tbProperties.BackColor = BackColor
        tbScenario.BackColor = BackColor
        tabTop.BackColor = BackColor
        SplitContainer1.BackColor = FormMDI.MDIBackColorLight

        GroupControl1.LookAndFeel.UseDefaultLookAndFeel = False
        GroupControl1.LookAndFeel.SetSkinStyle(FormMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinName)
        GroupControl1.LookAndFeel.SkinMaskColor = FormMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinMaskColor
        tabTop.LookAndFeel.UseDefaultLookAndFeel = False
        tabTop.LookAndFeel.SetSkinStyle(FormMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinName)
        tabTop.LookAndFeel.SkinMaskColor = FormMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinMaskColor
        tabBottom.LookAndFeel.UseDefaultLookAndFeel = False
        tabBottom.LookAndFeel.SetSkinStyle(FormMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinName)
        tabBottom.LookAndFeel.SkinMaskColor = FormMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinMaskColor
        ' Controls.Item(0) throws when a dock panel has no child, and the catch then skips any
        ' remaining panels.
        Try
            MdiControlsGraph1.DockPanel1.Controls.Item(0).BackColor = BackColor
            MdiControlsGraph1.Dockpanel2.Controls.Item(0).BackColor = BackColor
            MdiControlsGraph1.dockpanel3.Controls.Item(0).BackColor = BackColor
        Catch ex As Exception

        End Try
        FormChecklist.BackColor = FormMDI.MDIBackColorLight
        FormOverview.BackColor = BackColor
        MdiControlsGraph1.BackColor = BackColor

        SetFormStyles(FormOverview, 0)
    End Sub

    Private Sub rbModuleSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbModuleSelect.Click
        ' Converts the top-left of rbModuleSelect's bounds inside SBR1 to screen coordinates and
        ' passes that point to MNU_OptionsModules.
        Dim pt As System.Drawing.Point = FORMMDIControls.SBR1.PointToScreen(FORMMDIControls.SBR1.GetItemBounds(FORMMDIControls.rbModuleSelect).Location)

        FormMDI.MNU_OptionsModules(pt)
    End Sub

    Private Sub MDIControls_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The bottom pane starts collapsed until either the overview or checklist button is
        ' pressed.
        SplitContainer1.Panel2Collapsed = True

        SetFonts(Me)
        resizeme()
        Dim b As Drawing.Bitmap = My.Resources.aft16_chartcontrol
        ' White pixels of the chart bitmap become transparent before it is used as the graph list
        ' tab image.
        b.MakeTransparent(Color.White)
        tbGraphList.Image = b
        Try
            ' This startup icon is not stored in tabIcon, so the first tab change does not dispose
            ' it.
            Dim temp_bitmap As Bitmap = DirectCast(tbScenario.Image.Clone(), Bitmap)
            Me.Icon = System.Drawing.Icon.FromHandle(temp_bitmap.GetHicon())
        Catch ex As Exception

        End Try

    End Sub

    Private Sub MDIControls_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        resizeme()
    End Sub
    Public Sub resizeme()
        ' The graph control may not have a parent yet during loading or early resizes, and sizing
        ' it then would fail.
        If MdiControlsGraph1.Parent Is Nothing Then
            Exit Sub
        End If
        ' Overhangs the parent: a 300x500 parent gives 302x506 at (-1,-1), one pixel past the
        ' left, top and right edges and five past the bottom.
        MdiControlsGraph1.Size = New Size(MdiControlsGraph1.Parent.Width + 2, MdiControlsGraph1.Parent.Height + 6)
        MdiControlsGraph1.Top = -1
        MdiControlsGraph1.Left = -1
    End Sub


    ''' <summary>
    ''' Returns focus to the top tab strip after the splitter is released.
    ''' </summary>
    Private Sub SplitContainer1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer1.MouseUp
        tabTop.Focus()
    End Sub

    Private Sub SplitContainer1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitContainer1.SizeChanged

    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        tabTop.Focus()
        ' Same page toggle as in ShowMapOrChecklist, rerunning the page-change logic after the
        ' splitter moves.
        If tabTop.SelectedTabPage Is tbGraphList Then
            'Toggling pages clears out the temp shape for draggable flowlinks, because items
            'dragged from a tab to the scenario window to create flowlinks are drawn in
            tabTop.SelectedTabPage = tbScenario
            tabTop.SelectedTabPage = tbGraphList

        End If
    End Sub


    Private Sub tbChecklist_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbChecklist.Resize
        ' Places GroupControl1 one pixel outside each edge of the checklist page, for example a
        ' 200x100 page gives 202x102 at (-1,-1).
        GroupControl1.Top = -1
        GroupControl1.Left = -1

        GroupControl1.Width = tbChecklist.Width + 2
        GroupControl1.Height = tbChecklist.Height + 2
    End Sub

    Private Sub tbOverview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tbOverview.Paint
    End Sub

    Private Sub tbOverview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOverview.Resize
    End Sub

    Private Sub tabTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabTop.Click
    End Sub
    Private Sub tabBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabBottom.Click
    End Sub

End Class
