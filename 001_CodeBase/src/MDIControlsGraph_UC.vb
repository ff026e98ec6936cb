' A user control in which a graph panel's header button switches a flyout between Parameters and
' Formatting modes. The panel caption gp1.Text holds the current mode: the click handler reads it,
' while ShowFormatting and Resize rewrite it together with the header button's caption, image and
' tooltip. Graph.SetGraphFormChild(FORMGraphChild) runs after each toggle and again when the
' flyout finishes hiding.
Imports DevExpress.XtraTab
Imports DevExpress.Utils.Frames
Imports DevExpress.Utils
Imports DevExpress.Utils.Win
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ButtonsPanelControl
Friend Class MDIControlsGraph_UC


    Private Sub MdiControlsGraph_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        gp1.BackColor = Me.BackColor
        TabTop.BackColor = Me.BackColor
        ' The splitter color comes from FORMMDI, so it is skipped while FORMMDI is unset, but the
        ' panel colors above still update.
        If FORMMDI Is Nothing Then Exit Sub

        Me.Splitter1.BackColor = FORMMDI.MDIBackColorLight
    End Sub

    Private Sub gp1_CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles gp1.CustomButtonClick
        ' The mode is taken from the caption text, so the captions must stay exactly "Formatting"
        ' and "Parameters".
        If e.Button.Properties.Tag = "Fly" Then
            If gp1.Text = "Formatting" Then
                ShowFormatting(False)
            Else
                ShowFormatting(True)
            End If
        End If
    End Sub
    Friend Sub ShowFormatting(show As Boolean)
        ' The flyout's width is matched to Dockpanel2, its owner set in Load, on every show or
        ' hide.
        flyoutPanel1.width = Dockpanel2.Width
        If show Then
            FlyoutPanel1.Options.AnchorType = PopupToolWindowAnchor.Top
            FlyoutPanel1.ShowPopup()
            gp1.Text = "Formatting"

            gp1.CustomHeaderButtons(0).Properties.Caption = "< Parameters"
            gp1.CustomHeaderButtons(0).Properties.Image = My.Resources.aft16_SelectGraphData
            gp1.CustomHeaderButtons(0).Properties.ToolTip = "Select Graph Parameters"
            gp1.CaptionImage = My.Resources.aft16_chart_line_edit
            FORMGraphFormatting.reInit()
        Else
            FlyoutPanel1.Options.AnchorType = PopupToolWindowAnchor.Top
            FlyoutPanel1.HidePopup()
            gp1.Text = "Parameters"
            gp1.CustomHeaderButtons(0).Properties.Caption = "Formatting >"
            gp1.CustomHeaderButtons(0).Properties.Image = My.Resources.aft16_chart_line_edit
            gp1.CustomHeaderButtons(0).Properties.ToolTip = "Quick Graph Formatting"
            gp1.CaptionImage = My.Resources.aft16_SelectGraphData
        End If
        Graph.SetGraphFormChild(FORMGraphChild)
        ' The counter reset and timer start run on both show and hide.
        FORMGraphFormatting.Timecount = 0
        FORMGraphFormatting.TimHighlite.Start()

    End Sub

    Private Sub MdiControlsGraph_Load(sender As Object, e As EventArgs) Handles Me.Load
        FlyoutPanel1.OwnerControl = Dockpanel2

        ' The top tab gets a third of the control's height at load (600 gives 200) and is not
        ' recomputed on resize.
        TabTop.Height = Me.Height / 3

        SetFonts(Me)
    End Sub
    Private Sub MdiControlsGraph_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            Me.SuspendLayout()


            ' Any resize in Formatting mode closes the flyout, but unlike ShowFormatting(False) it
            ' does not itself restart the highlight timer.
            If gp1.Text = "Formatting" Then
                FlyoutPanel1.HidePopup(True)
                FlyoutPanel1.Options.AnchorType = PopupToolWindowAnchor.Top
                gp1.Text = "Parameters"
                gp1.CustomHeaderButtons(0).Properties.Caption = "Formatting >"
                gp1.CustomHeaderButtons(0).Properties.Image = My.Resources.aft16_chart_line_edit
                gp1.CustomHeaderButtons(0).Properties.ToolTip = "Quick Graph Formatting"
                gp1.CaptionImage = My.Resources.aft16_SelectGraphData

            End If
        Catch ex As Exception
        Finally
            ' ResumeLayout sits in Finally so it still balances SuspendLayout when the empty Catch
            ' swallows an error.
            Me.ResumeLayout()
        End Try

    End Sub

    Private Sub gp1_Paint(sender As Object, e As PaintEventArgs) Handles gp1.Paint

    End Sub

    Private Sub FlyoutPanel1_Hidden(sender As Object, e As FlyoutPanelEventArgs) Handles FlyoutPanel1.Hidden
        ' This also covers hides that do not go through ShowFormatting, such as the one in Resize.
        Graph.SetGraphFormChild(FORMGraphChild)
    End Sub

    Private Sub FlyoutPanel1_Hiding(sender As Object, e As FlyoutPanelEventArgs) Handles FlyoutPanel1.Hiding

    End Sub
End Class
