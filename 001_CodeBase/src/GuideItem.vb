' Implements a selectable guide tile whose caption, description and images live in child controls,
' and which can place numbered direction bubbles next to other named controls. Selecting a tile
' expands it, collapses its sibling GuideItems in the same Panel, and calls showTooltips.
' showTooltips turns the stored GuideToolTipControl entries into screen positions and hands them
' to Graph.FormGraphGuide.DirectionBubbles. Clicks, hover and resize on any child control are
' routed to shared handlers. rescaleMe shrinks the caption font and hides extra content whenever
' the width differs from GuideOriginalWidth.
Option Explicit On
Option Strict On

Public Class GuideItem

    ''' <summary>
    ''' Raised at the end of every Selectme call, whether the item was selected or collapsed.
    ''' </summary>
    Friend Event Selected(ByVal gi As GuideItem)
    Friend Event DeSelected(ByVal gi As GuideItem)
    ''' <summary>
    ''' Raised after a click has toggled GuideSelected; ItemPreClick is raised before the toggle.
    ''' </summary>
    Friend Event ItemClicked(ByVal gi As GuideItem)
    Friend Event ItemPreClick(ByVal gi As GuideItem)
    ''' <summary>
    ''' One bubble target, stored by name. showTooltips looks the control up again with
    ''' Controls.Find each time it runs.
    ''' </summary>
    Public Structure GuideToolTipControl
        Dim ctrl As String
        Dim ParentForm As String
        ''' <summary>
        ''' Stays -1 unless the control is a toolbar item; otherwise it indexes
        ''' tsb_Graph_Results.CommandLinks.
        ''' </summary>
        Dim toolbarButtonIdx As Integer
        ''' <summary>
        ''' An empty text means "navigate to this control" (switch tabs) instead of showing a
        ''' bubble.
        ''' </summary>
        Dim tooltipText As String
    End Structure
    ''' <summary>
    ''' One pending bubble: its number, text, screen point and arrow direction.
    ''' </summary>
    Friend Structure DBShow
        Dim Count As Integer
        Dim text As String
        Dim point As Point
        Dim direction As GuideDirectionBubble.pointDirectionEnum
    End Structure
    Friend Property GuidetooltipControls As New List(Of GuideToolTipControl)
    Friend Property GuideVisibleGroups As New List(Of Integer)
    Friend Property GuideVisibleGroup As Integer = -1
    ''' <summary>
    ''' Must be set by the caller; while it is 0 and differs from Width, rescaleMe leaves the layout
    ''' untouched.
    ''' </summary>
    Friend Property GuideOriginalWidth As Integer
    Friend Property GuideOriginalCaptionFont As Font
    Friend Property GuideOriginalDescFont As Font

    <System.ComponentModel.Browsable(False)> Friend Property GuideParent As GuideItem
    <System.ComponentModel.Browsable(False)> Friend Property ID As String
    <System.ComponentModel.Browsable(False)> Friend Property GuideChildren() As New List(Of GuideItem)
    <System.ComponentModel.Browsable(True)> Public Property GuidePath As Integer = -1
    <System.ComponentModel.Browsable(False)> Friend Property GuidePanel As Panel
    Dim mGuideSelected As Boolean
    Dim mScaledCaptionFont As Font
    ''' <summary>
    ''' Setting the value runs Selectme with deselect True, so siblings are collapsed even when the
    ''' item is set to False.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> Public Property GuideSelected As Boolean
        Get
            Return mGuideSelected
        End Get
        Set(ByVal value As Boolean)
            mGuideSelected = value
            Selectme(value, True)


        End Set
    End Property
    <System.ComponentModel.Browsable(True)> Public Property GuideCaption As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value


        End Set
    End Property
    ''' <summary>
    ''' The description label is hidden when empty so the tile does not reserve space for it.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> Public Property GuideDescription As String
        Get
            Return lblDescription.Text
        End Get
        Set(ByVal value As String)
            lblDescription.Text = value
            If lblDescription.Text = "" Then
                lblDescription.Visible = False
            Else
                lblDescription.Visible = True
            End If

        End Set
    End Property
    Friend Property GuideLevelCaption As String = ""
    Friend Property GuideCaptionImage As Image
        Get
            Return imgCaption.Image
        End Get
        Set(ByVal value As Image)
            imgCaption.Image = value
            ' With no image the caption is centered. Setting an image later does not change the
            ' alignment back.
            If imgCaption.Image Is Nothing Then
                imgCaption.Visible = False
                lblCaption.TextAlign = ContentAlignment.MiddleCenter
            Else
                imgCaption.Visible = True
            End If


        End Set
    End Property
    Friend Property GuideLargeImage As Image
        Get
            Return imgLarge.Image
        End Get
        Set(ByVal value As Image)
            imgLarge.Image = value
            If imgLarge.Image Is Nothing Then
                imgLarge.Visible = False
            Else
                imgLarge.Visible = True
            End If
        End Set
    End Property
    Friend Property GuideBackColor As Color = SystemColors.Control
    Friend Property GuideSelectionColor As Color = SystemColors.ControlDarkDark
    Public Sub New()
        InitializeComponent()
        ' The designer fonts are kept as the baseline that rescaleMe scales from and restores.
        GuideOriginalCaptionFont = Me.lblCaption.Font
        GuideOriginalDescFont = Me.lblDescription.Font


    End Sub

    ''' <summary>
    ''' sel chooses expanded or collapsed layout. deselect asks the item to also collapse its
    ''' siblings; those calls pass False so they do not recurse.
    ''' </summary>
    Friend Sub Selectme(ByVal sel As Boolean, ByVal deselect As Boolean)
        If sel Then
            ' An item with children shows the down arrow in the bottom padding. A leaf gets blank
            ' padding of the same height so both kinds end up with matching outer size.
            If GuideChildren.Count > 0 Then
                imgDown.Visible = True
                Me.Padding = New Padding(Me.Padding.Left, Me.Padding.Top, Me.Padding.Right, 0)


            Else
                imgDown.Visible = False
                Me.Padding = New Padding(Me.Padding.Left, Me.Padding.Top, Me.Padding.Right, imgDown.Height)

            End If
            Me.pnlBorder.BorderStyle = BorderStyle.FixedSingle
            Me.pnlBorder.BackColor = GuideSelectionColor
            Me.pnlContent.BackColor = GuideBackColor
            showTooltips()
        Else
            Me.pnlBorder.BackColor = Me.GuideBackColor
            Me.pnlContent.BackColor = GuideBackColor
            ' Collapses to the caption strip. For example, Height 120, pnlCaption 30, Padding.Top
            ' 5 and border padding 3 give bottom padding 120-30-5-3-4 = 78.
            Me.Padding = New Padding(Me.Padding.Left, Me.Padding.Top, Me.Padding.Right, Me.Height - Me.pnlCaption.Height - Me.Padding.Top - Me.pnlBorder.Padding.Top - 4)
            imgDown.Visible = False
        End If
        ' Holding Shift while not in EXE_Mode reveals the item's ID in TextBox1.
        If My.Computer.Keyboard.ShiftKeyDown And EXE_Mode = False Then
            Me.TextBox1.Visible = True
            Me.TextBox1.Text = Me.ID


        Else
            Me.TextBox1.Visible = False
        End If
        Me.mGuideSelected = sel
        ' Only siblings inside a Panel are collapsed, and only those that are GuideItems.
        If deselect AndAlso TypeOf Me.Parent Is Panel Then
            For Each ctrl As Control In Me.Parent.Controls
                If ctrl Is Me Then
                ElseIf TypeOf ctrl Is GuideItem Then
                    Dim gi As GuideItem = DirectCast(ctrl, GuideItem)
                    gi.Selectme(False, False)
                End If
            Next
        End If
        RaiseEvent Selected(Me)

    End Sub
    ''' <summary>
    ''' Builds one DBShow per target that can be shown, then displays them. Each branch is chosen by
    ''' the name of the form that contained the control when AddGuideTooltip ran.
    ''' </summary>
    Public Sub showTooltips()
        ' Bubble numbers start at 1 and advance only when a bubble is actually queued, so skipped
        ' targets leave no gaps.
        Dim Count As Integer = 1
        Dim forGraphFormatting As Boolean = False
        ' When the scenario dock panel is docked left, bubbles go to the right of
        ' FORMGraphFormatting and point left; otherwise they go to the left of the form and point
        ' right.
        If FORMMDI.DockLayer.DockPanelScenario.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left Then forGraphFormatting = True

        Dim LabelList As New List(Of DBShow)
        Dim arrowcolor As String = ColorTranslator.ToHtml(COMPDATA.GuideSettings.DirectionBubbleArrowColor)

        Dim htmltext As String = "<table width=220><tr><td style=""width: 210px; padding: 2px; ""><table><tr><td style=""width: 20px; vertical-align: top; ""><strong><font size=""3"" color=""" & arrowcolor & """>ccccc.</font></strong></td><td style=""width: 160px; "">xxxxx</td><td style=""width: 20px; vertical-align: bottom; horizontal-align: right""><a href=""http://close""><img src='res://guiderightarrowyello' /></a></td></tr></table></td></tr></table>"
        Dim htmltextTop As String = "<table width=220><tr><td style=""width: 210px; padding: 2px; ""><table><tr><td style=""width: 20px; vertical-align: top; ""><strong><font size=""3"" color=""" & arrowcolor & """>ccccc.</font></strong></td><td style=""width: 160px; "">xxxxx</td><td style=""width: 20px; vertical-align: top; horizontal-align: right""><a href=""http://close""><img src='res://guiderightarrowyello' /></a></td></tr></table></td></tr></table>"
        Dim htmltextBottom As String = "<table width=280><tr><td style=""width: 240px; padding: 2px; ""><table><tr><td style=""width: 20px; vertical-align: top; ""><strong><font size=""3"" color=""" & arrowcolor & """>ccccc.</font></strong></td><td style=""width: 190px; "">xxxxx</td><td style=""width: 20px; vertical-align: bottom; horizontal-align: right""><a href=""http://close""><img src='res://guidedownarrowyello' /></a></td></tr></table></td></tr></table>"
        Dim htmltextBottomRight As String = "<table width=220><tr><td style=""width: 210px; padding: 2px; ""><table><tr><td style=""width: 20px; vertical-align: top; ""><strong><font size=""3"" color=""" & arrowcolor & """>ccccc.</font></strong></td><td style=""width: 160px; "">xxxxx</td><td style=""width: 20px; vertical-align: top; horizontal-align: right""><a href=""http://close""><img src='res://guideclos' /></a></td></tr></table></td></tr></table>"
        ' Used to shift a bubble left by its own width so its arrow ends at the target edge.
        Dim TooltipWidth As Integer = 220
        For Each gtc In Me.GuidetooltipControls
            ' Names starting with "tvw" are searched inside FORMGraphData as well.
            If gtc.ParentForm = FORMGraphData.Name Or gtc.ParentForm.StartsWith("tvw") Then

                Dim ctrls() As Control
                ' Find searches recursively, and only the first match is used.
                ctrls = FORMGraphData.Controls.Find(gtc.ctrl, True)
                If ctrls.Length > 0 Then
                    Dim c As Control = ctrls(0)
                    ' A navigation entry: hide the formatting pane, show the graph list tab, and
                    ' bring the target tab page forward if it is one.
                    If gtc.tooltipText = "" Then
                        FORMMDIControls.MdiControlsGraph1.ShowFormatting(False)
                        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
                        If TypeOf c Is DevExpress.XtraTab.XtraTabPage Then
                            Dim xtp As DevExpress.XtraTab.XtraTabPage = DirectCast(c, DevExpress.XtraTab.XtraTabPage)
                            If TypeOf xtp.Parent Is DevExpress.XtraTab.XtraTabControl Then
                                DirectCast(xtp.Parent, DevExpress.XtraTab.XtraTabControl).SelectedTabPage = xtp
                            End If
                        End If
                    Else
                        ' Hidden controls get no bubble and do not consume a number.
                        If c.Visible = False Then

                        Else
                            Dim p As Point = FORMGraphData.Location

                            p = LocationOnClient(c, FORMGraphData)
                            p = c.PointToScreen(New Point(0, 0))

                            ' For example, a FORMGraphData left edge at screen X 500 puts the
                            ' bubble at X 280 (500 - 220) when not docked left.
                            If forGraphFormatting Then
                                p.X = FORMGraphFormatting.PointToScreen(New Point(FORMGraphFormatting.Width, 0)).X + 5
                            Else
                                p.X = FORMGraphData.PointToScreen(New Point(0, 0)).X - TooltipWidth
                            End If
                            ' Tree views get their bubble 20 pixels lower.
                            If c.Name.StartsWith("tvw") Then p.Y += 20
                            Dim d As New DBShow
                            d.Count = Count
                            d.text = gtc.tooltipText
                            d.point = p
                            If forGraphFormatting Then
                                d.direction = GuideDirectionBubble.pointDirectionEnum.LeftBottom
                            Else
                                d.direction = GuideDirectionBubble.pointDirectionEnum.RightBottom
                            End If
                            ' Inserting at the front reverses the list, so the highest-numbered
                            ' bubble is shown first.
                            LabelList.Insert(0, d)
                            Count += 1
                        End If


                    End If
                End If
            ElseIf gtc.ParentForm = FORMGraphFormatting.Name Then
                Dim ctrls() As Control
                ctrls = FORMGraphFormatting.Controls.Find(gtc.ctrl, True)
                If ctrls.Length > 0 Then
                    Dim c As Control = ctrls(0)
                    ' Same navigation as above, but the formatting pane is shown. DoEvents lets it
                    ' lay out before the tab page is selected.
                    If gtc.tooltipText = "" Then
                        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
                        FORMMDIControls.MdiControlsGraph1.ShowFormatting(True)
                        Application.DoEvents()
                        If TypeOf c Is DevExpress.XtraTab.XtraTabPage Then
                            Dim xtp As DevExpress.XtraTab.XtraTabPage = DirectCast(c, DevExpress.XtraTab.XtraTabPage)
                            If TypeOf xtp.Parent Is DevExpress.XtraTab.XtraTabControl Then
                                DirectCast(xtp.Parent, DevExpress.XtraTab.XtraTabControl).SelectedTabPage = xtp
                            End If
                        End If
                    Else

                        If c.Visible = False Then
                        Else
                            Dim p As Point = FORMGraphFormatting.Location
                            If forGraphFormatting Then

                                p.X = FORMGraphFormatting.PointToScreen(New Point(FORMGraphFormatting.Width, 0)).X + 5
                            Else
                                p.X = FORMGraphFormatting.PointToScreen(New Point(0, 0)).X - TooltipWidth
                            End If
                            ' The vertical position comes from the target control, while the
                            ' horizontal position comes from the formatting form's edge.
                            p.Y = c.PointToScreen(New Point(0, 0)).Y
                            Dim d As New DBShow
                            d.Count = Count
                            d.text = gtc.tooltipText
                            d.point = p
                            If forGraphFormatting Then
                                d.direction = GuideDirectionBubble.pointDirectionEnum.LeftBottom
                            Else
                                d.direction = GuideDirectionBubble.pointDirectionEnum.RightBottom
                            End If
                            LabelList.Insert(0, d)
                            Count += 1
                        End If

                    End If
                End If
            ElseIf gtc.ParentForm = FORMMDI.GraphList.Name Then
                Dim ctrls() As Control
                ctrls = FORMMDI.GraphList.Controls.Find(gtc.ctrl, True)
                If ctrls.Length > 0 Then
                    Dim c As Control = ctrls(0)
                    If gtc.tooltipText = "" Then
                        FORMMDIControls.MdiControlsGraph1.ShowFormatting(False)
                        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
                        If TypeOf c Is DevExpress.XtraTab.XtraTabPage Then
                            Dim xtp As DevExpress.XtraTab.XtraTabPage = DirectCast(c, DevExpress.XtraTab.XtraTabPage)
                            If TypeOf xtp.Parent Is DevExpress.XtraTab.XtraTabControl Then
                                DirectCast(xtp.Parent, DevExpress.XtraTab.XtraTabControl).SelectedTabPage = xtp
                            End If
                        End If
                    Else

                        If c.Visible = False Then
                        Else
                            ' Placed relative to the graph list rather than the control. For
                            ' example, a width of 400 puts the bubble 150 pixels (400 - 220 - 30)
                            ' right of the list's left edge and 50 pixels down, with no arrow.
                            Dim p As Point = FORMMDI.GraphList.PointToScreen(New Point(0, 0))
                            p.X += FORMMDI.GraphList.Width - TooltipWidth - 30
                            p.Y += 50
                            Dim d As New DBShow
                            d.Count = Count
                            d.text = gtc.tooltipText
                            d.point = p
                            d.direction = GuideDirectionBubble.pointDirectionEnum.None
                            LabelList.Insert(0, d)
                            Count += 1
                        End If


                    End If
                End If

            ElseIf gtc.ParentForm.StartsWith("GraphTabber") Then
                ' Shown only when document tabs sit at the bottom and a graph exists; the point is
                ' 266 pixels left of FORMGraph's bottom-right corner.
                If FormGraphTabber.TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom And FORMGraph.GraphExists Then
                    Dim p As Point = FORMGraph.PointToScreen(New Point(0, 0))
                    p.X += FORMGraph.Width - 266
                    p.Y += FORMGraph.Height
                    Dim d As New DBShow
                    d.Count = Count
                    d.text = gtc.tooltipText
                    d.point = p
                    d.direction = GuideDirectionBubble.pointDirectionEnum.Down
                    LabelList.Insert(0, d)
                    Count += 1

                End If

            Else
                ' Entries without a button index fall through and show nothing.
                If gtc.toolbarButtonIdx <> -1 Then
                    Dim ctrls() As Control
                    ctrls = FORMGraph.Controls.Find(gtc.ctrl, True)
                    If ctrls.Length > 0 Then
                        Dim c As Control = ctrls(0)
                        Dim p As Point = FORMGraph.tsb_Graph_Results.PointToScreen(New Point(0, 0))
                        Dim cr As Rectangle = FORMGraph.tsb_Graph_Results.CommandLinks(gtc.toolbarButtonIdx).Bounds
                        ' The point aligns to a toolbar command. For example, a toolbar at screen
                        ' X 100 and a button Left of 300 give X = 100 + 300 - 220 + 29 = 209.
                        p.X += cr.Left - TooltipWidth + 29
                        p.Y = p.Y
                        Dim d As New DBShow
                        d.Count = Count
                        d.text = gtc.tooltipText
                        d.point = p
                        d.direction = GuideDirectionBubble.pointDirectionEnum.Down
                        LabelList.Insert(0, d)
                        Count += 1
                    End If

                End If
            End If
        Next
        ' The bubble number also picks which DirectionBubbles slot shows it. Any failure, such as
        ' a missing slot, is swallowed so the remaining bubbles still appear.
        For Each l As DBShow In LabelList
            Try
                Graph.FormGraphGuide.DirectionBubbles(Math.Abs(l.Count)).ShowTip(l.Count, l.text, l.point, l.direction)
            Catch ex As Exception

            End Try
        Next
    End Sub
    ''' <summary>
    ''' Records names rather than references, so the target must still be findable by name when
    ''' showTooltips runs. The structure returned is a copy; changing it does not alter the stored
    ''' entry.
    ''' </summary>
    Public Function AddGuideTooltip(ByVal ctrl As Control, ByVal text As String, Optional ByVal toolbarbuttonIdx As Integer = -1) As GuideToolTipControl
        Dim gtc As New GuideToolTipControl
        gtc.ctrl = ctrl.Name
        ' The container's name selects which branch of showTooltips handles this entry.
        gtc.ParentForm = CType(ctrl.GetContainerControl, Control).Name
        gtc.tooltipText = text
        gtc.toolbarButtonIdx = toolbarbuttonIdx
        Me.GuidetooltipControls.Add(gtc)

        Return gtc
    End Function
    ''' <summary>
    ''' Measures the caption wrapped to the label width, then adds the label's top and bottom
    ''' padding and the border's top padding. CInt rounds the result, for example 31.6 + 3 + 2 =
    ''' 36.6 becomes 37.
    ''' </summary>
    Friend Function GetCaptionHeight() As Integer
        Dim g As System.Drawing.Graphics = Me.lblCaption.CreateGraphics
        Dim h As Single = g.MeasureString(Me.lblCaption.Text, Me.lblCaption.Font, Me.lblCaption.Width).Height + Me.lblCaption.Padding.Top
        g.Dispose()
        Dim t As Single = h + Me.pnlBorder.Padding.Top + Me.lblCaption.Padding.Bottom
        Return CInt(t)

    End Function


    ''' <summary>
    ''' All child surfaces share one click handler so the whole tile acts as a toggle. DeSelected is
    ''' raised only when turning off.
    ''' </summary>
    Private Sub lblCaption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCaption.Click, imgDown.Click, imgCaption.Click, imgLarge.Click, pnlContent.Click, pnlBorder.Click, lblDescription.MouseClick
        RaiseEvent ItemPreClick(Me)
        If Me.GuideSelected Then
            Me.GuideSelected = False
            RaiseEvent DeSelected(Me)
        Else
            Me.GuideSelected = True
        End If
        Me.Invalidate()
        RaiseEvent ItemClicked(Me)



    End Sub


    ''' <summary>
    ''' Lightens the content background as hover feedback; MouseMove repeats this.
    ''' </summary>
    Private Sub imgDown_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCaption.MouseEnter, imgDown.MouseEnter, imgCaption.MouseEnter, imgLarge.MouseEnter, pnlContent.MouseEnter, pnlBorder.MouseEnter, lblDescription.MouseEnter
        Me.lblCaption.ForeColor = SystemColors.WindowText
        Me.pnlContent.BackColor = ControlPaint.LightLight(Me.GuideBackColor)

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub pnlContent_MouseLeave(sender As Object, e As System.EventArgs) Handles lblCaption.MouseLeave, imgDown.MouseLeave, imgCaption.MouseLeave, imgLarge.MouseLeave, pnlContent.MouseLeave, pnlBorder.MouseLeave, lblDescription.MouseLeave
        Me.lblCaption.ForeColor = SystemColors.WindowText
        Me.pnlContent.BackColor = Me.GuideBackColor
        Me.Cursor = Cursors.Default
        ' Hides the description tooltip that MouseMove may have shown.
        Me.C1SuperTooltip1.Hide()
    End Sub


    Private Sub pnlContent_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove, imgDown.MouseMove, imgCaption.MouseMove, imgLarge.MouseMove, pnlContent.MouseMove, pnlBorder.MouseMove, lblDescription.MouseMove
        Me.lblCaption.ForeColor = SystemColors.WindowText
        Me.pnlContent.BackColor = ControlPaint.LightLight(Me.GuideBackColor)
        Me.Cursor = Cursors.Hand
        ' Shows the description once per hover; while the tooltip is active, further moves do
        ' nothing.
        If Me.C1SuperTooltip1.Active Then
            Exit Sub
        Else
            Me.C1SuperTooltip1.Show(Me.lblDescription.Text, Me.lblDescription)
        End If

    End Sub
    ''' <summary>
    ''' Adds up Location offsets walking up the parent chain, until it has added prnt's own offset
    ''' or reaches a control without a parent. For example, (10,5) inside a panel at (20,30) inside
    ''' prnt at (0,40) gives (30,75).
    ''' </summary>
    Private Function LocationOnClient(ByVal c As Control, ByVal prnt As Control) As Point
        Dim p As New Point(0, 0)
        Do Until c.Parent Is Nothing
            p.Offset(c.Location)
            If c Is prnt Then Exit Do
            c = c.Parent
        Loop
        LocationOnClient = p

    End Function
    Private Sub GuideItem_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        rescaleMe()

    End Sub
    ''' <summary>
    ''' Full layout at the original width; anywhere else the tile becomes a caption-only item whose
    ''' description moves into a tooltip. Exceptions are swallowed.
    ''' </summary>
    Public Sub rescaleMe()
        Try
            If Me.Width = Me.GuideOriginalWidth Then
                Me.imgCaption.SizeMode = PictureBoxSizeMode.CenterImage
                Me.imgDown.SizeMode = PictureBoxSizeMode.CenterImage
                Me.imgLarge.SizeMode = PictureBoxSizeMode.CenterImage
                Me.lblCaption.Font = Me.GuideOriginalCaptionFont
                ' Images and description are shown again only if they have content, matching the
                ' property setters.
                Me.imgCaption.Visible = Me.imgCaption.Image IsNot Nothing

                If lblDescription.Text = "" Then
                    Me.lblDescription.Visible = False
                    Me.imgLarge.Visible = False
                Else
                    Me.lblDescription.Visible = True
                    Me.imgLarge.Visible = True
                    Me.imgLarge.BringToFront()
                End If
                ' An empty tooltip removes the compact-mode description tooltip.
                Me.C1SuperTooltip1.SetToolTip(Me.lblCaption, "")
            Else
                ' Without a baseline font or width the scale factor cannot be computed, so the
                ' layout is left as it is.
                If Me.GuideOriginalCaptionFont Is Nothing Or Me.GuideOriginalWidth = 0 Then Exit Sub
                ' The font scales linearly with width and never goes below 8 points. For example,
                ' 12pt at original width 200 becomes 18pt at 300, and 6pt at 100 is clamped to
                ' 8pt.
                Dim s As Single = Me.GuideOriginalCaptionFont.Size * Me.Width / Me.GuideOriginalWidth
                If s < 8 Then s = 8
                Dim oldFont As Font = mScaledCaptionFont
                mScaledCaptionFont = New Font(Me.GuideOriginalCaptionFont.Name, s)
                Me.lblCaption.Font = mScaledCaptionFont
                ' The previous scaled font is disposed only after the label holds the new one. The
                ' designer font is never disposed because it is never stored in
                ' mScaledCaptionFont.
                If oldFont IsNot Nothing Then oldFont.Dispose()
                Me.imgLarge.Visible = False
                Me.imgCaption.Visible = False
                Me.lblDescription.Visible = False
                Me.C1SuperTooltip1.SetToolTip(Me.lblCaption, Me.lblDescription.Text)
                Me.C1SuperTooltip1.RoundedCorners = True
                Me.C1SuperTooltip1.BackgroundGradient = C1.Win.C1SuperTooltip.BackgroundGradient.None
                Me.C1SuperTooltip1.BackColor = Color.White

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Layout is reapplied when the tile becomes visible as well, since its width may have changed
    ''' while it was hidden.
    ''' </summary>
    Private Sub GuideItem_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        rescaleMe()
    End Sub



End Class
