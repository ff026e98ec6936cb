' Draws one junction of the network on the diagram views and keeps its screen parts in step with
' the junction model object held in mRENVEVIAJunction. The node's own shape is a hidden 1x1 point
' with an invisible port; the icon image is its visible, selectable child, and a caption label, an
' optional anchored annotation and the model's VR label coordinates are shifted by hand in
' OnBoundsChanged whenever the node moves. Paint draws the icon, its selection, lock and
' closed-state marks, and also creates, updates or hides a heat-exchanger link line on each pass.
' RENVEVIAAlignLabel places the caption around the icon, and RENVEVIASnapToGrid and MoveJunction
' move the node so that the icon's centre, not the node's location, lands on the target point.
Imports Northwoods.Go
Imports Northwoods.Go.Draw

''' <summary>
''' Selection, handles, picking and every geometric calculation go through mRENVEVIAImage rather
''' than the node's own bounds.
''' </summary>
<Serializable()> Friend Class RENVEVIADiagramJunction
    Inherits GoBasicNode
    Implements AFTDiagramObject

    Private mRENVEVIALabel As AFTDiagramLabel
    ''' <summary>
    ''' Only stored and returned through RENVEVIALabelAlign; RENVEVIAAlignLabel takes its alignment
    ''' as an argument and does not read this field.
    ''' </summary>
    Private mRENVEVIALabelAlign As RENVEVIADiagramAlign = RENVEVIADiagramAlign.TopCenter
    ''' <summary>
    ''' Gap in diagram units between the icon's edge and the label's nearest edge, used by
    ''' RENVEVIAAlignLabel.
    ''' </summary>
    Private mRENVEVIALabelPadding As Integer = 4

    Private mRENVEVIAJunctionType As GlobalMod.JunctionTypeEnum
    Private mRENVEVIAJunction As CJctCommon
    ''' <summary>
    ''' Created lazily on the first Paint that needs it and afterwards only hidden or shown again,
    ''' never replaced.
    ''' </summary>
    Private mHexLink As RENVEVIADiagramHexLink

    ''' <summary>
    ''' Paint outlines the icon in red in the VR view when this label is the only selected object
    ''' there.
    ''' </summary>
    Public Property DiagramVRLabel As AFTDiagramLabel  'Junction VR WS label
        Set(value As AFTDiagramLabel)
            _DiagramVRLabel = value
        End Set
        Get
            Return _DiagramVRLabel
        End Get
    End Property
    Private _DiagramVRLabel As AFTDiagramLabel

    Public ReadOnly Property RENVEVIAType As CodeBase.RENVEVIADiagramObjectType Implements AFTDiagramObject.RENVEVIAType
        Get
            Return RENVEVIADiagramObjectType.Junction
        End Get
    End Property

    Private mRENVEVIAImage As AFTDiagramImage

    Public Overrides Sub DoMove(ByVal view As Northwoods.Go.GoView, ByVal origLoc As PointF, ByVal newLoc As PointF)
        MyBase.DoMove(view, origLoc, newLoc)
    End Sub

    Public Property RENVEVIAJunction() As CJctCommon Implements AFTDiagramObject.RENVEVIAJunction
        Get
            Return mRENVEVIAJunction
        End Get
        Set(ByVal value As CJctCommon)
            mRENVEVIAJunction = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns a fresh CPipe on each read and the setter drops its value, so this node
    ''' keeps no pipe of its own.
    ''' </summary>
    Public Property RENVEVIAPipe() As CPipe Implements AFTDiagramObject.RENVEVIAPipe
        Get
            Return New CPipe
        End Get
        Set(ByVal value As CPipe)
        End Set
    End Property

    Public Property RENVEVIAJunctionType() As GlobalMod.JunctionTypeEnum Implements AFTDiagramObject.RENVEVIAJunctionType
        Get
            Return mRENVEVIAJunctionType
        End Get
        Set(ByVal value As GlobalMod.JunctionTypeEnum)
            mRENVEVIAJunctionType = value
        End Set
    End Property

    Public Property RENVEVIALabel() As AFTDiagramLabel Implements AFTDiagramObject.RENVEVIALabel
        Get
            Return mRENVEVIALabel
        End Get
        Set(ByVal value As AFTDiagramLabel)
            mRENVEVIALabel = value
        End Set
    End Property

    ''' <summary>
    ''' The icon; angle, alignment, snapping and highlight calculations all measure from this
    ''' object's bounds and centre.
    ''' </summary>
    Public Property Image() As AFTDiagramImage
        Get
            Return mRENVEVIAImage
        End Get
        Set(ByVal value As AFTDiagramImage)
            mRENVEVIAImage = value
        End Set
    End Property

    Public Property RENVEVIALabelAlign() As RENVEVIADiagramAlign Implements AFTDiagramObject.RENVEVIALabelAlign
        Get
            Return mRENVEVIALabelAlign
        End Get
        Set(ByVal value As RENVEVIADiagramAlign)
            mRENVEVIALabelAlign = value
        End Set
    End Property

    Public Property RENVEVIALabelPadding() As Integer
        Get
            Return mRENVEVIALabelPadding
        End Get
        Set(ByVal value As Integer)
            mRENVEVIALabelPadding = value
        End Set
    End Property

    ''' <summary>
    ''' Set from outside; in the workspace and map views this flag alone decides whether the
    ''' highlight box is drawn.
    ''' </summary>
    Public Property RENVEVIAPaintSelected As Boolean

    ''' <summary>
    ''' Whether the workspace layers show the junction: one they hide is neither drawn nor picked.
    ''' </summary>
    Public Property VisibleInLayer As Boolean
        Get
            Return Visible
        End Get
        Set(value As Boolean)
            Visible = value
        End Set
    End Property

    ''' <summary>
    ''' The pipes met at the junction as "count:angle:angle...", each angle in whole degrees
    ''' (0 to 359, counter-clockwise from the right, y up) of the pipe's first leg leaving the icon
    ''' centre, smallest first. A junction with one pipe going straight up gives "1:90".
    ''' </summary>
    Public ReadOnly Property RENVEVIAPipeAnglesString As String
        Get
            Dim Angles As New List(Of Integer)
            ' With no junction object the loop is skipped and the result is "0".
            If mRENVEVIAJunction IsNot Nothing Then
                Dim c As PointF = Image.Center
                For i As Integer = 1 To mRENVEVIAJunction.NumberOfPipes
                    ' Pipes whose index is not positive or that have no diagram link are skipped,
                    ' so the leading count is the number of pipes actually measured, which can be
                    ' less than NumberOfPipes.
                    Dim PIndex As Integer = mRENVEVIAJunction.PipeIndex(i)
                    If PIndex <= 0 OrElse PipeObj(PIndex).GoPipe Is Nothing Then Continue For
                    Dim Stroke As Northwoods.Go.GoStroke = PipeObj(PIndex).GoPipe.RealLink
                    If Stroke Is Nothing OrElse Stroke.PointsCount < 2 Then Continue For
                    Dim p0 As PointF = Stroke.GetPoint(0)
                    Dim pn As PointF = Stroke.GetPoint(Stroke.PointsCount - 1)
                    ' The leg that leaves this junction starts at the end nearer the icon.
                    Dim Leg As PointF
                    ' Squared distances are compared because the square root would not change the
                    ' outcome; on a tie the stroke's first point is taken as the end at this
                    ' junction.
                    If (p0.X - c.X) ^ 2 + (p0.Y - c.Y) ^ 2 <= (pn.X - c.X) ^ 2 + (pn.Y - c.Y) ^ 2 Then
                        ' The second point of the stroke marks the leg's direction; on a straight
                        ' two-point pipe this is simply the far end.
                        Leg = Stroke.GetPoint(1)
                    Else
                        Leg = Stroke.GetPoint(Stroke.PointsCount - 2)
                    End If
                    ' Y is negated because screen y grows downward. Example: a leg point 50 units
                    ' straight above the centre gives dy = -50, so Atan2(50, 0) = 90 degrees.
                    Dim a As Double = Math.Atan2(-(Leg.Y - c.Y), Leg.X - c.X) * 180 / Math.PI
                    ' Atan2 returns -180 to 180 degrees; a leg pointing straight down gives -90,
                    ' which becomes 270.
                    If a < 0 Then a += 360
                    ' Rounding can produce 360 (for example 359.6), which Mod folds back to 0.
                    Angles.Add(CInt(Math.Round(a)) Mod 360)
                Next
            End If
            ' Sorting makes the text independent of pipe numbering; equal angles are kept, not
            ' merged. Angles 270 and 0 give "2:0:270".
            Angles.Sort()
            Dim s As String = Angles.Count.ToString
            For Each a As Integer In Angles
                s &= ":" & a.ToString
            Next
            Return s
        End Get
    End Property

    ''' <summary>
    ''' The visual report's colour-map look of this object.
    ''' </summary>
    Public Property ColorMapColor As Color = Color.DarkGray Implements AFTDiagramObject.ColorMapColor
    Public Property ColorMapDashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid Implements AFTDiagramObject.ColorMapDashStyle
    Public Property ColorMapLineThickness As Integer = 3 Implements AFTDiagramObject.ColorMapLineThickness

    ''' <summary>
    ''' The caption's text.
    ''' </summary>
    Public Overrides Property Text As String Implements AFTDiagramObject.Text
        Get
            ' With no label, reading gives an empty string and writing is ignored.
            Return If(mRENVEVIALabel Is Nothing, "", mRENVEVIALabel.Text)
        End Get
        Set(value As String)
            If mRENVEVIALabel IsNot Nothing Then mRENVEVIALabel.Text = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        ' The 32-unit icon is scaled by the preference as a percentage: a JunctionIconSize of 150
        ' gives 150 / 100 * 32 = 48 units.
        Dim aImageSize As Single = COMPDATA.WorkspacePref.JunctionIconSize / 100 * 32

        mRENVEVIAImage = New AFTDiagramImage(Me)
        mRENVEVIAImage.Image = My.Resources.z1010
        mRENVEVIAImage.Size = New SizeF(aImageSize, aImageSize)
        mRENVEVIAImage.ResizesRealtime = False
        mRENVEVIAImage.AutoResizes = False
        mRENVEVIAImage.AutoRescales = False
        mRENVEVIAImage.Shadowed = False
        mRENVEVIAImage.Resizable = False
        mRENVEVIAImage.Movable = True
        mRENVEVIAImage.Selectable = True
        mRENVEVIAImage.DragsNode = True
        ' Offsetting by half the size centres the icon on the origin, where the 1x1 node also
        ' starts; a 48-unit icon gets Top and Left of -24.
        mRENVEVIAImage.Top = -aImageSize / 2
        mRENVEVIAImage.Left = -aImageSize / 2

        'Label
        mRENVEVIALabel = New AFTDiagramLabel(Me)
        ' Starting size only; the label sits at the origin until RENVEVIAAlignLabel places it or
        ' OnBoundsChanged shifts it.
        mRENVEVIALabel.Height = 16
        mRENVEVIALabel.Width = 5
        mRENVEVIALabel.AutoRescales = False
        mRENVEVIALabel.AutoResizes = True
        mRENVEVIALabel.Bordered = False
        mRENVEVIALabel.Editable = False
        mRENVEVIALabel.Movable = True
        mRENVEVIALabel.Multiline = True
        mRENVEVIALabel.Resizable = True
        mRENVEVIALabel.Text = "Junction"
        mRENVEVIALabel.Alignment = 2
        mRENVEVIALabel.Top = 0
        mRENVEVIALabel.Left = 0

        mRENVEVIALabel.TransparentBackground = True
        mRENVEVIALabel.Wrapping = True
        mRENVEVIALabel.ViewName = "DiagramWS"

        ' The node itself is an unselectable 1x1 shape without a pickable background, so clicks
        ' and drags land on the image, whose DragsNode setting carries the whole node along.
        Me.Pen = System.Drawing.Pens.Orange
        Me.Brush = System.Drawing.Brushes.Orange
        Me.AutoRescales = False
        Me.AutoResizes = False
        Me.Selectable = False
        Me.Shadowed = False
        Me.Movable = True
        Me.Resizable = False
        Me.Reshapable = False
        Me.PickableBackground = False
        Me.Editable = False
        Me.Width = 1
        Me.Height = 1
        Me.Left = 0
        Me.Top = 0

        ' The port is invisible and as small as the node; IsValidSelfNode False stops a link from
        ' starting and ending on this same junction.
        With Me.Port
            .Style = GoPortStyle.Rectangle
            .PenColor = Color.Red
            .BrushColor = Color.Lime
            .AutoRescales = False
            .Width = 1
            .Height = 1
            .Visible = False
            .IsValidSelfNode = False
            .PenWidth = 1
            .Selectable = False
            .Movable = False
            .DragsNode = True
        End With
        ' Only the image is added here; the label's position is kept up explicitly in
        ' OnBoundsChanged.
        Me.Add(mRENVEVIAImage)
    End Sub

    Public Overrides Sub Changing(ByVal subhint As Integer)
        MyBase.Changing(subhint)
    End Sub

    Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)
        MyBase.ChangeValue(e, undo)
    End Sub

    Public Overrides Property Location() As PointF
        Get
            Return MyBase.Location
        End Get
        Set(ByVal Value As PointF)
            MyBase.Location = Value
        End Set
    End Property

    Protected Overrides Sub OnBoundsChanged(ByVal old As System.Drawing.RectangleF)
        Dim ex As Exception

        MyBase.OnBoundsChanged(old)

        ' Only a change of position triggers the shifts; a resize that keeps the top-left corner
        ' does nothing here. If the node moves from Top 100 to Top 130, the label, the annotation,
        ' its line and VRLabelY each move down 30.
        If old.Location <> Bounds.Location Then
            'Routine moves the label if the junction moves
            Try
                ' A selected label has already been dragged by the view, and shifting it again
                ' would move it twice.
                If FORMWorkspace.DiagramWS.Selection.Contains(Me.RENVEVIALabel) Then
                    'Do not move label; it is already selected and has been moved separately
                Else
                    Me.RENVEVIALabel.Top += (Me.Top - old.Top)
                    Me.RENVEVIALabel.Left += (Me.Left - old.Left)
                End If
                'Move annotation if anchored to this junction
                If Me.RENVEVIAAnchoredAnnotation Is Nothing Then
                Else
                    ' And evaluates both tests; the annotation follows only when its anchor is a
                    ' junction and its tag, looked up through JctIndexFromTag and JctObj, leads
                    ' back to this very node.
                    If Me.RENVEVIAAnchoredAnnotation.AFTAnnotation.AnchorObjTag > 0 And Me.RENVEVIAAnchoredAnnotation.AFTAnnotation.AnchorType = AnchorTypeEnums.AtJunction Then
                        If JctObj(JctIndexFromTag(Me.RENVEVIAAnchoredAnnotation.AFTAnnotation.AnchorObjTag)).GoJunction Is Me Then
                            If FORMWorkspace.DiagramWS.Selection.Contains(Me.RENVEVIAAnchoredAnnotation) Then
                                'Do not move it; it's selected and has already been moved
                            Else
                                Me.RENVEVIAAnchoredAnnotation.Top += (Me.Top - old.Top)
                                Me.RENVEVIAAnchoredAnnotation.Left += (Me.Left - old.Left)
                                ' The leader line is shifted by the same amounts so it stays
                                ' attached to the moved annotation.
                                Me.RENVEVIAAnchoredAnnotation.Line.Top += (Me.Top - old.Top)
                                Me.RENVEVIAAnchoredAnnotation.Line.Left += (Me.Left - old.Left)
                            End If
                        End If
                    End If
                End If

                'Move WS hydraulic grade values if junction moves
                If Me.RENVEVIAJunction Is Nothing Then
                Else
                    ' The VR label coordinates are stored on the model object and are shifted by
                    ' the same X and Y deltas; a coordinate equal to -999999 is left unchanged.
                    If Me.RENVEVIAJunction.VRLabelX = -999999 Then
                    Else
                        Me.RENVEVIAJunction.VRLabelX += (Me.Left - old.Left)
                    End If
                    If Me.RENVEVIAJunction.VRLabelY = -999999 Then
                    Else
                        Me.RENVEVIAJunction.VRLabelY += (Me.Top - old.Top)
                    End If
                End If
            Catch ex

            End Try

        End If

    End Sub

    Public Overrides Sub Changed(ByVal subhint As Integer, ByVal oldI As Integer, _
        ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newI As Integer, _
        ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
        MyBase.Changed(subhint, oldI, oldVal, oldRect, newI, newVal, newRect)
    End Sub

    Public Sub SetProperties(g As System.Drawing.Graphics, view As Northwoods.Go.GoView)
    End Sub

    Public Sub RemoveHexLink()
        ' With no link yet there is nothing to hide.
        If mHexLink Is Nothing Then Exit Sub

        Try
            ' The link is hidden rather than removed from the document, so Paint can make it
            ' visible again and reuse it.
            mHexLink.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
        Try

            Dim aIsSelected As Boolean = False
            ' Zoomed below the view's greek scale and not printing, only a grey box covers the
            ' icon; base painting, highlight, lock and closed border are skipped, but the
            ' heat-exchanger link below still runs.
            If view.DocScale < view.PaintGreekScale And Not view.IsPrinting Then
                g.FillRectangle(Brushes.LightGray, Image.Left, Image.Top, Image.Width, Image.Height)
            Else
                SetProperties(g, view)

                ' The green rectangle outlines the whole node's bounds and the small square marks
                ' its centre.
                If My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.AltKeyDown Then
                    'show bounds
                    g.DrawRectangle(System.Drawing.Pens.Green, Left, Top, Width, Height)
                    g.FillRectangle(System.Drawing.Brushes.Green, Center.X - 2, Center.Y - 2, 4, 4)
                End If

                ' In the workspace and map views the highlight follows RENVEVIAPaintSelected, not
                ' the view's own selection; aIsSelected then feeds the lock icon test.
                If view.Name = FORMWorkspace.DiagramWS.Name Or view.Name = "DiagramMap" Then   'Draw selection highlight box
                    If RENVEVIAPaintSelected Then
                        Using aPen As New Pen(view.PrimarySelectionColor, 2)
                            g.DrawRectangle(aPen, Image.Left - 1, Image.Top - 1, Image.Width + 2, Image.Height + 2)
                        End Using
                        aIsSelected = True
                    End If
                ElseIf view.Name = FORMVisual.DiagramVR.Name Then   'Draw VR Selection highlight box if only junction is selected
                    If DiagramVRLabel Is Nothing Then
                    Else
                        ' The red box appears only when the selection holds exactly one object and
                        ' that object is this junction's VR label.
                        If view.Selection.Count = 1 And view.Selection.Contains(DiagramVRLabel) Then
                            Using aPen As New Pen(Color.Red, 2)
                                g.DrawRectangle(aPen, Image.Left - 1, Image.Top - 1, Image.Width + 2, Image.Height + 2)
                            End Using
                        End If
                    End If
                End If

                ' The base node and its icon are painted after the highlight rectangle, so the
                ' icon draws over the rectangle's inner half.
                MyBase.Paint(g, view)

                ' The lock mark appears only for an icon that cannot be moved. And binds tighter
                ' than Or, so aIsSelected alone is enough whatever ShowLockState is, besides All,
                ' or Selected together with the model's Selected flag.
                If Image.Movable Then
                ElseIf FORMWorkspace.ShowLockState = WorkspaceForm.ShowLockStateEnum.All Or (FORMWorkspace.ShowLockState = WorkspaceForm.ShowLockStateEnum.Selected And Me.RENVEVIAJunction.Selected Or aIsSelected) Then
                    ' The lock image is placed left of the label's top-left corner by its own
                    ' width plus 8 and raised 4; a 16-wide image starts 24 units to the left.
                    g.DrawImageUnscaled(FORMWorkspace.LockImage, RENVEVIALabel.Location.X - (FORMWorkspace.LockImage.Width + 8), RENVEVIALabel.Location.Y - 4)
                End If

                If RENVEVIALabel.SCLabelText = "" Then
                Else
                    Try
                        ' A white rectangle goes down first so the gaps in the dashed closed-state
                        ' pen show white; both are inset 1 unit inside the icon.
                        If COMPDATA.WorkspacePref.ShowClosedJctBorder And RENVEVIAJunction.ModelStatus = StatusEnum.CLOSED Then
                            Using aPen As New Pen(COMPDATA.WorkspacePref.ClosedJctColor, 2), aPenDec As New Pen(Color.White, 2)
                            aPen.DashStyle = COMPDATA.WorkspacePref.ClosedPipeStyle
                            g.DrawRectangle(aPenDec, Image.Left + 1, Image.Top + 1, Image.Width - 2, Image.Height - 2)
                            g.DrawRectangle(aPen, Image.Left + 1, Image.Top + 1, Image.Width - 2, Image.Height - 2)
                            End Using
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If

            'Draw any hex links 
            If RENVEVIAJunction.JctType = JunctionTypeEnum.HEAT_EXCH And OUTPUT.IsHeatTransferModeled() Then
                If RENVEVIAJunction.JHeatExch.LinkThermalToHexNumber > 0 Then
                    ' The linked junction's tag is turned into an index on every paint and written
                    ' back into the model, so a renumbering is picked up at the next repaint.
                    RENVEVIAJunction.JHeatExch.LinkThermalToHexIndex = JctIndexFromTag(RENVEVIAJunction.JHeatExch.LinkThermalToHexNumber)
                    If RENVEVIAJunction.JHeatExch.LinkThermalToHexIndex > 0 Then
                        Dim aStartPoint As PointF = Image.Center
                        ' The link runs between the two icon centres.
                        Dim aEndPoint As PointF = JctObj(RENVEVIAJunction.JHeatExch.LinkThermalToHexIndex).GoJunction.Image.Center
                        If mHexLink Is Nothing Then
                            mHexLink = New RENVEVIADiagramHexLink
                            mHexLink.AddPoint(aStartPoint)
                            mHexLink.AddPoint(aEndPoint)
                            Document.Add(mHexLink)
                            ' Moving it to the start of the default layer's order makes it draw
                            ' beneath the objects that follow.
                            Document.DefaultLayer.MoveBefore(Nothing, mHexLink)
                        Else
                            If mHexLink.Visible = False Then
                                mHexLink.Visible = True
                            End If
                            ' The endpoints are refreshed on each paint so the line follows either
                            ' junction when it moves.
                            mHexLink.SetPoint(0, aStartPoint)
                            mHexLink.SetPoint(1, aEndPoint)
                        End If
                    Else
                        RemoveHexLink()
                    End If
                Else
                    RemoveHexLink()  'Hide existing link
                End If
            Else
                RemoveHexLink()
            End If
        Catch ex As Exception

        End Try
    End Sub


#Region "Align Label"
    ''' <summary>
    ''' Handler for the label-alignment menu items; it matches on the item's exact caption, and
    ''' "Middle Left" and "Middle Right" map to Left and Right.
    ''' </summary>
    Public Sub AlignRENVEVIALabel(ByVal sender As Object, ByVal e As EventArgs)
        ' CType throws for a sender that is not a ToolStripMenuItem; the check below only catches
        ' a Nothing sender.
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If item Is Nothing Then Return

        Select Case item.Text
            Case "Bottom Center"
                RENVEVIAAlignLabel(RENVEVIADiagramAlign.BottomCenter)
            Case "Bottom Left"
                RENVEVIAAlignLabel(RENVEVIADiagramAlign.BottomLeft)
            Case "Bottom Right"
                RENVEVIAAlignLabel(RENVEVIADiagramAlign.BottomRight)
            Case "Middle Left"
                RENVEVIAAlignLabel(RENVEVIADiagramAlign.Left)
            Case "Middle Right"
                RENVEVIAAlignLabel(RENVEVIADiagramAlign.Right)
            Case "Top Center"
                RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopCenter)
            Case "Top Left"
                RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopLeft)
            Case "Top Right"
                RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopRight)
        End Select

        ' Runs even when no caption matched, so the label is marked as no longer at its default
        ' place even if it did not move.
        Me.RENVEVIAJunction.WSLabelDefaultLocation = False
    End Sub

    Public Sub RENVEVIAAlignLabel(ByVal alignment As RENVEVIADiagramAlign) Implements AFTDiagramObject.RENVEVIAAlignLabel

        Dim cX As Integer
        Dim cY As Integer
        Dim tX As Integer
        Dim tY As Integer
        Dim bX As Integer
        Dim bY As Integer

        ' Each value is a label centre. Example: a 32x32 icon at Left -16, Top -16, a 40x16 label
        ' and padding 4 give tX = -16 - 20 - 4 = -40, bX = -16 + 32 + 20 + 4 = 40, cX = 0, tY =
        ' -28, cY = 0 and bY = 28, so TopCenter puts the label's centre at (0, -28).
        tX = CInt((mRENVEVIAImage.Left - mRENVEVIALabel.Width / 2) - mRENVEVIALabelPadding)
        bX = CInt((mRENVEVIAImage.Left + mRENVEVIAImage.Width + mRENVEVIALabel.Width / 2) + mRENVEVIALabelPadding)
        cX = CInt(mRENVEVIAImage.Left + mRENVEVIAImage.Width / 2)
        tY = CInt((mRENVEVIAImage.Top - mRENVEVIALabel.Height / 2) - mRENVEVIALabelPadding)
        cY = CInt(mRENVEVIAImage.Top + mRENVEVIAImage.Height / 2)
        bY = CInt((mRENVEVIAImage.Top + mRENVEVIAImage.Height + mRENVEVIALabel.Height / 2) + mRENVEVIALabelPadding)

        Try
            Select Case alignment
                Case RENVEVIADiagramAlign.TopLeft
                    mRENVEVIALabel.Center = New PointF(tX, tY)
                    Exit Select
                Case RENVEVIADiagramAlign.TopCenter
                    mRENVEVIALabel.Center = New PointF(cX, tY)
                    Exit Select
                Case RENVEVIADiagramAlign.TopRight
                    mRENVEVIALabel.Center = New PointF(bX, tY)
                    Exit Select
                Case RENVEVIADiagramAlign.Left
                    mRENVEVIALabel.Center = New PointF(tX, cY)
                    Exit Select
                Case RENVEVIADiagramAlign.Right
                    mRENVEVIALabel.Center = New PointF(bX, cY)
                    Exit Select
                Case RENVEVIADiagramAlign.BottomLeft
                    mRENVEVIALabel.Center = New PointF(tX, bY)
                    Exit Select
                Case RENVEVIADiagramAlign.BottomCenter
                    mRENVEVIALabel.Center = New PointF(cX, bY)
                    Exit Select
                Case RENVEVIADiagramAlign.BottomRight
                    mRENVEVIALabel.Center = New PointF(bX, bY)
                    Exit Select
            End Select
            ' The node's views are repainted, and the whole document's views too when the node is
            ' in a document; any exception leaves the label where it is without a report.
            InvalidateViews()

            If IsInDocument Then
                Document.InvalidateViews()
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region
    Public Overrides Sub AddSelectionHandles(ByVal sel As Northwoods.Go.GoSelection, ByVal selectedObj As Northwoods.Go.GoObject)
        ' Handles go on the icon only, so the label and the node's wider bounds get none.
        mRENVEVIAImage.AddSelectionHandles(sel, mRENVEVIAImage)
    End Sub

    ''' <summary>
    ''' Set from outside; OnBoundsChanged moves this annotation with the node when its anchor points
    ''' back to this junction.
    ''' </summary>
    Public RENVEVIAAnchoredAnnotation As AFTDiagramAnnotation

    ''' <summary>
    ''' Returning the icon makes the view treat the icon, not the node's whole bounds, as what is
    ''' selected.
    ''' </summary>
    Public Overrides ReadOnly Property SelectionObject As Northwoods.Go.GoObject
        Get
            Return mRENVEVIAImage
        End Get
    End Property


    Public Sub RENVEVIASnapToGrid(ByVal View As AFTDiagram) Implements AFTDiagramObject.AFTSnapToGrid
        Dim newPoint As PointF = Nothing
        Dim deltaX As Single
        Dim deltaY As Single

        ' The icon's centre is snapped, not the node's location. Example: a centre at (103, 98)
        ' snapping to (100, 100) gives deltas of 3 and -2, so the node's location moves by -3 and
        ' +2.
        newPoint = View.Grid.SnapPoint(Me.Image.Center, Me.Image, View)

        deltaX = Me.Image.Center.X - newPoint.X
        deltaY = Me.Image.Center.Y - newPoint.Y

        Me.Location = New PointF(Me.Location.X - deltaX, Me.Location.Y - deltaY)

    End Sub

    ''' <summary>
    ''' NewImageLocation is the wanted icon centre; the node is moved by the gap between that point
    ''' and the icon's present centre.
    ''' </summary>
    Public Sub MoveJunction(ByVal NewImageLocation As System.Drawing.PointF, ByVal view As GoView)

        If view.GridSnapDrag = GoViewSnapStyle.None Then
        Else
            ' Snapping happens before the deltas are taken, so the icon centre lands on the
            ' snapped point.
            NewImageLocation = view.Grid.SnapPoint(NewImageLocation, Me, view)
        End If

        Dim deltaX As Single = NewImageLocation.X - Image.Center.X
        Dim deltaY As Single = NewImageLocation.Y - Image.Center.Y

        Me.Center = New System.Drawing.PointF(Me.Center.X + deltaX, Me.Center.Y + deltaY)

        ' These clamps set the image's centre directly rather than moving the node, so parts
        ' positioned from the node are not shifted with it.
        If Me.Image.Center.X < 0 Then
            Me.Image.Center = New PointF(0, Me.Image.Center.Y)
        End If
        If Me.Image.Center.Y < 0 Then
            Me.Image.Center = New PointF(Me.Image.Center.X, 0)
        End If
    End Sub

End Class
