''' <summary>
''' Hosts a graph panel whose header button switches between a "Parameters" view and a "Formatting"
''' view, which opens in a flyout popup over Dockpanel2. The text of gp1 doubles as the mode flag.
''' The button handler reads it to pick a direction. ShowFormatting sets it together with the
''' button's caption, image and tooltip, and Resize resets it to Parameters. Skins follow FORMMDI's
''' docking controller whenever the back color changes.
''' </summary>
Public Class MdiControlsGraph

    Private Sub MdiControlsGraph_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        gp1.BackColor = Me.BackColor
        TabTop.BackColor = Me.BackColor
        ' Without FORMMDI only the back colors change; splitter color and skin copying are
        ' skipped.
        If Not FORMMDI Is Nothing Then
            Splitter1.BackColor = FORMMDI.MDIBackColorLight
            TabTop.LookAndFeel.UseDefaultLookAndFeel = False
            TabTop.LookAndFeel.SetSkinStyle(FORMMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinName)
            TabTop.LookAndFeel.SkinMaskColor = FORMMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinMaskColor
            gp1.LookAndFeel.UseDefaultLookAndFeel = False
            gp1.LookAndFeel.SetSkinStyle(FORMMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinName)
            gp1.LookAndFeel.SkinMaskColor = FORMMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinMaskColor
        End If
    End Sub

    Private Sub gp1_CustomButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles gp1.CustomButtonClick
        ' Only the button tagged "Fly" toggles, and the direction comes from comparing gp1.Text
        ' with "Formatting", so the caption strings set elsewhere must match this literal exactly.
        If e.Button.Properties.Tag = "Fly" Then
            If gp1.Text = "Formatting" Then
                ShowFormatting(False)
            Else
                ShowFormatting(True)
            End If
        End If

    End Sub

    Friend Sub ShowFormatting(ByVal show As Boolean)
        ' The width is copied on every call so the popup spans Dockpanel2 even after that panel
        ' has been resized.
        FlyoutPanel1.Width = Dockpanel2.Width
        If show Then 'MODE I Show formatting
            FlyoutPanel1.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
            FlyoutPanel1.ShowPopup()

            gp1.Text = "Formatting"
            gp1.CustomHeaderButtons(0).Properties.Caption = "< Parameters"
            gp1.CustomHeaderButtons(0).Properties.Image = My.Resources.aft16_SelectGraphData
            gp1.CustomHeaderButtons(0).Properties.ToolTip = "Select Graph Parameters"
            gp1.CaptionImage = My.Resources.aft16_chart_line_edit
        Else 'MODE II Show Parameters

            FlyoutPanel1.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
            FlyoutPanel1.HidePopup()

            gp1.Text = "Parameters"
            gp1.CustomHeaderButtons(0).Properties.Caption = "Formatting >"
            gp1.CustomHeaderButtons(0).Properties.Image = My.Resources.aft16_chart_line_edit
            gp1.CustomHeaderButtons(0).Properties.ToolTip = "Quick Graph Formatting"
            gp1.CaptionImage = My.Resources.aft16_SelectGraphData
        End If

        ' Both modes end here: the graph child is reapplied, then FORMGraphFormatting's highlight
        ' timer restarts from a count of zero.
        SetGraphFormChild(FORMGraphChild)
        FORMGraphFormatting.Timecount = 0
        FORMGraphFormatting.TimHighlite.Start()
    End Sub

    Private Sub MdiControlsGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flyout pops up over Dockpanel2, anchored to its bottom by ShowFormatting.
        FlyoutPanel1.OwnerControl = Dockpanel2

        ' CInt rounds the third, so a height of 600 gives 200 and a height of 500 gives 167.
        TabTop.Height = CInt(Me.Height / 3)
    End Sub

    Private Sub MdiControlsGraph_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.SuspendLayout()
            ' Any resize in Formatting mode closes the flyout and restores the Parameters header,
            ' matching ShowFormatting(False) but without restarting the highlight timer.
            If gp1.Text = "Formatting" Then
                FlyoutPanel1.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
                FlyoutPanel1.HidePopup()

                gp1.Text = "Parameters"
                gp1.CustomHeaderButtons(0).Properties.Caption = "Formatting >"
                gp1.CustomHeaderButtons(0).Properties.Image = My.Resources.aft16_chart_line_edit
                gp1.CustomHeaderButtons(0).Properties.ToolTip = "Quick Graph Formatting"
                gp1.CaptionImage = My.Resources.aft16_SelectGraphData
            End If
        Catch ex As Exception

        Finally
            ' In Finally so layout resumes even when the Catch swallows an exception.
            Me.ResumeLayout()
        End Try


    End Sub

    Private Sub gp1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gp1.Paint

    End Sub

    Private Sub FlyoutPanel1_Hidden(ByVal sender As Object, ByVal e As DevExpress.Utils.FlyoutPanelEventArgs) Handles FlyoutPanel1.Hidden
        ' Reapplies the graph child whenever the flyout closes, whatever closed it.
        SetGraphFormChild(FORMGraphChild)
    End Sub

    Private Sub FlyoutPanel1_Hiding(ByVal sender As Object, ByVal e As DevExpress.Utils.FlyoutPanelEventArgs) Handles FlyoutPanel1.Hiding
        Dim aStr As String = e.ToString
    End Sub


End Class
