' Hosts a side-panel form with tab pages on top and a split container whose second panel shows the
' overview map. Changing the top tab sets the dock panel's caption, the remembered side tab and
' the form and dock panel icons. Changes of size or tab keep the embedded graph control stretched
' just past its parent. The overview and checklist ribbon buttons decide whether the bottom panel
' is shown. The tabIcon and tabBmp fields own the icon and image currently in use, and each is
' disposed only after its replacement is assigned.
Option Explicit On

Imports DevExpress.XtraBars
Imports Northwoods.Go
Imports System.Drawing
Imports DevExpress.Utils.Controls
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraTab

Friend Class MDIControls_Form

    ''' <summary>
    ''' Clone currently assigned to Me.Icon; the previous one is disposed only after a new clone is
    ''' assigned.
    ''' </summary>
    Private tabIcon As Icon = Nothing
    ''' <summary>
    ''' Bitmap currently shown by the dock panel's Appearance.Image; it stays alive while the panel
    ''' uses it and is disposed after its replacement is set.
    ''' </summary>
    Private tabBmp As Bitmap = Nothing

    Private Sub tabTop_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTop.Resize
        Call resizeme()
    End Sub

    Private Sub tabTop_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTop.SelectedPageChanged
        Try
            ' The graph guide is deactivated for every page except the graph list, and only once
            ' its form is loaded.
            If Graph.FormGraphGuide Is Nothing Then
                'do nothing, form not loaded
            ElseIf tabTop.SelectedTabPage Is tbGraphList Then
                'allow for modeless, short clicks
            Else
                Graph.FormGraphGuide.DeactivateGuide()
            End If
            FORMMDI.DeactivateHelperForms(True)
            If tabTop.SelectedTabPage IsNot Nothing Then
                Text = tabTop.SelectedTabPage.Text
                If tabTop.SelectedTabPage Is tbGraphList Then
                    FORMMDI.DockLayer.DockPanelScenario.Text = " Graph List Manager"
                    If FORMGraphData.tab_Specs.Visible Then
                        'don't re-initialize 
                    Else
                        FORMGraphData.ReInit(True)
                    End If
                    FORMGraph.Invalidate()
                ElseIf tabTop.SelectedTabPage Is tbScenario Then
                    FORMMDI.DockLayer.DockPanelScenario.Text = " Scenario Manager"
                ElseIf tabTop.SelectedTabPage Is tbLayers Then
                    FORMMDI.DockLayer.DockPanelScenario.Text = "Layer Presets"
                ElseIf tabTop.SelectedTabPage Is tbProperties Then
                    ' Page text already starting with "Properties" is used as it is; text such as
                    ' "Pipe 3" becomes " Properties - Pipe 3".
                    If FORMMDIControls.tbProperties.Text.StartsWith("Properties") Then
                        FORMMDI.DockLayer.DockPanelScenario.Text = " " + tabTop.SelectedTabPage.Text
                    Else
                        FORMMDI.DockLayer.DockPanelScenario.Text = " Properties - " + FORMMDIControls.tbProperties.Text
                    End If
                Else
                    FORMMDI.DockLayer.DockPanelScenario.Text = " " + tabTop.SelectedTabPage.Text
                End If
                ' With no page selected, tbScenario is remembered instead.
                FORMMDI.LastActiveSideTab = tabTop.SelectedTabPage
            Else
                FORMMDI.LastActiveSideTab = tbScenario
            End If
            ' Any exception in the caption logic is swallowed here, so the icon update below still
            ' runs.
            FORMMDI.DockLayer.DockPanelScenario.Invalidate()
        Catch ex As Exception

        End Try
        Try
            If tabTop.SelectedTabPage Is Nothing Then
            ElseIf tabTop.SelectedTabPage.Image Is Nothing Then
            Else
                ' A clone gives tabBmp and the dock panel a bitmap separate from the tab page's
                ' own image.
                Dim bmp As Bitmap = CType(tabTop.SelectedTabPage.Image.Clone, Bitmap)
                If bmp Is Nothing Then
                Else
                    ' GetHicon creates an unmanaged handle that Icon.FromHandle does not own, so a
                    ' managed clone is kept, the wrapper is disposed by Using, and DestroyIcon
                    ' frees the handle.
                    Dim hIcon As IntPtr = bmp.GetHicon()
                    Dim oldIcon As Icon = tabIcon
                    Using tmpIcon As Icon = System.Drawing.Icon.FromHandle(hIcon)
                        tabIcon = CType(tmpIcon.Clone, Icon)
                    End Using
                    Me.Icon = tabIcon
                    ' The old icon is released only after the form points at the new one.
                    If oldIcon IsNot Nothing Then oldIcon.Dispose()
                    Dim oldBmp As Bitmap = tabBmp
                    tabBmp = bmp
                    FORMMDI.DockLayer.DockPanelScenario.Appearance.Image = bmp
                    FORMMDI.DockLayer.DockPanelScenario.Appearance.Options.UseImage = True
                    If oldBmp IsNot Nothing Then oldBmp.Dispose()
                    DestroyIcon(hIcon)
                End If
            End If
        Catch ex As Exception
        End Try
        Try
        Catch ex As Exception
        End Try
        Call resizeme()
    End Sub

    Private Sub MDIControls_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        Me.Label1.BackColor = Me.BackColor
        Me.tabTop.BackColor = Me.BackColor
        Me.tabBottom.BackColor = Me.BackColor
        Me.tbChecklist.BackColor = FORMMDI.MDIBackColorLight
        Me.tabTop.BackColor = Me.BackColor
        Me.tbOverview.BackColor = Me.BackColor
        Me.tbProperties.BackColor = Me.BackColor
        Me.tbLayers.BackColor = Me.BackColor
        Me.tbScenario.BackColor = Me.BackColor
        Me.tabTop.BackColor = Me.BackColor
        Me.SplitContainer1.BackColor = FORMMDI.MDIBackColorLight
        ' Each Controls(0) throws if a dock panel has no child control; the first failure skips
        ' the remaining lines of this block.
        Try
            Me.MdiControlsGraph1.DockPanel1.Controls(0).BackColor = BackColor
            Me.MdiControlsGraph1.Dockpanel2.Controls(0).BackColor = BackColor
            Me.MdiControlsGraph1.dockpanel3.Controls(0).BackColor = BackColor
        Catch ex As Exception
        End Try
        ' The checklist and split container use the lighter MDI colour, while the other pages
        ' follow the form's BackColor.
        FormChecklist.BackColor = FORMMDI.MDIBackColorLight
        FormOverview.BackColor = BackColor
        MdiControlsGraph1.BackColor = BackColor
        SetFormStyles(FormOverview, 0)
    End Sub

    Private Sub MDIControls_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The bottom panel starts collapsed until the overview or checklist button shows it.
        SplitContainer1.Panel2Collapsed = True
        SetFonts(Me)
        Call resizeme()
        Dim bmGraph As Bitmap = My.Resources.aft16_chartcontrol
        ' White in the graph icon becomes transparent before the icon is assigned to the tab.
        bmGraph.MakeTransparent(Color.White)
        tbGraphList.Image = bmGraph
        Dim bmTF As Bitmap = My.Resources.aft16_time
        tbTransientObject.Image = bmTF
        Try
            ' Any exception here, such as tbScenario having no image, leaves the form with its
            ' default icon.
            Dim bmp As Bitmap = CType(tbScenario.Image.Clone, Bitmap)
            Me.Icon = System.Drawing.Icon.FromHandle(bmp.GetHicon())
        Catch ex As Exception
        End Try
        ' The checklist page stays hidden, and rbCheckList serves only as a command button.
        rbCheckList.Caption = "Analysis Setup..."
        tbChecklist.PageVisible = False
    End Sub

    Private Sub MDIControls_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call resizeme()
    End Sub

    ''' <summary>
    ''' Called from Load, from both Resize handlers and after a tab change; a parent of 200x300
    ''' gives 202x306 at (-1,-1), which hides one pixel on the left, right and top and five at the
    ''' bottom.
    ''' </summary>
    Public Sub resizeme()
        If MdiControlsGraph1.Parent Is Nothing Then
        Else
            MdiControlsGraph1.Size = New Size(MdiControlsGraph1.Parent.Width + 2, MdiControlsGraph1.Parent.Height + 6)
            MdiControlsGraph1.Top = -1
            MdiControlsGraph1.Left = -1
        End If
    End Sub

    ''' <summary>
    ''' Switching to tbScenario and back raises SelectedPageChanged twice, so the graph list branch
    ''' runs again with its ReInit check and Invalidate.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Me.tabTop.Focus()
        If tabTop.SelectedTabPage Is tbGraphList Then
            tabTop.SelectedTabPage = tbScenario
            tabTop.SelectedTabPage = tbGraphList
        End If
    End Sub

    Private Sub tbChecklist_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbChecklist.Resize
        ' Same one-pixel overhang on each side as in resizeme, so GroupControl1's border is
        ' clipped.
        GroupControl1.Top = -1
        GroupControl1.Left = -1
        GroupControl1.Width = tbChecklist.Width + 2
        GroupControl1.Height = tbChecklist.Height + 2
    End Sub

    Private Sub tbTransientObject_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTransientObject.VisibleChanged
        ' The page is forced back to hidden whenever it becomes visible.
        If tbTransientObject.PageVisible Then
            tbTransientObject.PageVisible = False
        End If
    End Sub

    Private Sub tbPipeAnimation_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPipeAnimation.VisibleChanged
        FORMVisual.barAnimate.Visible = tbPipeAnimation.PageVisible
    End Sub

    ''' <summary>
    ''' Although named ItemClick, this handles DownChanged, so it runs on both press and release; e
    ''' is not read.
    ''' </summary>
    Private Sub rbOverview_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles rbOverview.DownChanged
        Call ShowMapOrChecklist()
        If rbOverview.Down Then
            Me.tabBottom.SelectedTabPage = Me.tbOverview
        End If
    End Sub

    Friend Sub tb_View_ShowMap_Click()
        ' The handler is then called directly with Nothing as its event argument.
        Me.rbOverview.Down = Not Me.rbOverview.Down
        rbOverview_ItemClick(Me.rbOverview, Nothing)
    End Sub


    Private Sub rbCheckList_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles rbCheckList.DownChanged
        ' Only the pressed state acts.
        If Not rbCheckList.Down Then
            Exit Sub
        End If
        If FORMMDI.ModelDefinedOtherThanPipesJcts() Then
            FORMMDI.MNU_ViewUndefined(FORMMDI)
        Else
            FORMMDI.MNU_Analysis_AnalysisSetup()
        End If
        ' Resetting Down makes the button a one-shot action; any change event raised by this
        ' returns at the guard above.
        rbCheckList.Down = False
        PrimaryWindowTools.ChangeMenus(FORMMDI.PrimaryWindowActive)
    End Sub

    ''' <summary>
    ''' ZoomToFit runs only the first time the overview is shown, so later toggles keep the current
    ''' zoom.
    ''' </summary>
    Private OverViewShown As Boolean = False
    Public Sub ShowMapOrChecklist()
        If rbOverview.Down Then
            tbOverview.PageVisible = True
            SplitContainer1.Panel2Collapsed = False
            If OverViewShown Then
                'don't do anything
            Else
                FormOverview.ZoomToFit()
                OverViewShown = True
            End If
        Else
            tbOverview.PageVisible = False
            ' The bottom panel stays expanded while the checklist button is still down.
            If rbCheckList.Down Then
            Else
                SplitContainer1.Panel2Collapsed = True
            End If
        End If
        ' Same reselect step as after a splitter move, so the graph list refreshes after the panel
        ' layout changes.
        If tabTop.SelectedTabPage Is tbGraphList Then
            tabTop.SelectedTabPage = tbScenario
            tabTop.SelectedTabPage = tbGraphList
        End If
    End Sub

    Private Sub rbModuleSelect_ItemClick(sender As Object, e As ItemClickEventArgs) Handles rbModuleSelect.ItemClick
        ' The modules menu opens at the current screen position of the mouse.
        FORMMDI.MNU_OptionsModules(Cursor.Position)
    End Sub
End Class
