' Draws and edits one pipe as a labeled link whose drawn line is an AFTDiagramPipeRealLink stroke,
' and keeps its look and its point list in line with the pipe data (AFTPipe), the workspace
' preferences and the view it is painted in. Paint calls SetPipeProperties before each full-detail
' draw to choose pen colour, width, dash and arrowheads. The choice uses the CurrentColor cache
' and the Selected flag, which OnGotSelection, OnLostSelection and InvalidateViewsResetColor
' maintain. LayoutChildren regenerates the path and then places each label child through
' PositionLinkLabel. The point-editing methods and AFTSnapToGrid rewrite the stroke's points
' according to the diagram's draw style. OnBoundsChanged carries an anchored annotation and the
' stored VR label coordinates along when the pipe moves.
Imports System.Collections.Generic

<Serializable()> _
Friend Class AFTDiagramPipe
    Inherits Northwoods.Go.GoLabeledLink
    Implements AFTDiagramObject

    ''' <summary>
    ''' The base link calls this to build its inner stroke, so RealLink is always an
    ''' AFTDiagramPipeRealLink here; AFTSnapToGrid casts RealLink to that type to reset its
    ''' AFTCornerRectangle and relies on this override.
    ''' </summary>
    Public Overrides Function CreateRealLink() As Northwoods.Go.GoLink
        Dim rl As Northwoods.Go.GoLink
        rl = New AFTDiagramPipeRealLink
        Return rl
    End Function


    ''' <summary>
    ''' Label used in the DiagramVR view; SetPipeProperties paints the pipe in the workspace
    ''' selection colour when this label is the only object selected in that view, and skips that
    ''' test when it is Nothing.
    ''' </summary>
    Public Property DiagramVRLabel() As AFTDiagramLabel
        Get
            Return mDiagramVRLabel
        End Get
        Set(ByVal value As AFTDiagramLabel)
            mDiagramVRLabel = value
        End Set
    End Property
    Private mDiagramVRLabel As AFTDiagramLabel

    Public Property AFTJunction() As CJctCommon Implements AFTDiagramObject.RENVEVIAJunction
        Get
            AFTJunction = New CJctCommon
        End Get
        Set(ByVal value As CJctCommon)
        End Set
    End Property
    ''' <summary>
    ''' The three ColorMap properties are what SetPipeProperties applies in the DiagramVR view,
    ''' where they replace the pen colour, width and dash chosen by every earlier step; their
    ''' defaults are set on the backing fields below.
    ''' </summary>
    Public Property ColorMapColor() As System.Drawing.Color Implements AFTDiagramObject.ColorMapColor
        Get
            Return _ColorMapColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            _ColorMapColor = value
        End Set
    End Property

    Public Property ColorMapDashStyle() As System.Drawing.Drawing2D.DashStyle Implements AFTDiagramObject.ColorMapDashStyle
        Get
            Return _ColorMapDashStyle
        End Get
        Set(ByVal value As System.Drawing.Drawing2D.DashStyle)
            _ColorMapDashStyle = value
        End Set
    End Property

    Public Property ColorMapLineThickness() As Integer Implements AFTDiagramObject.ColorMapLineThickness
        Get
            Return _ColorMapLineThickness
        End Get
        Set(ByVal value As Integer)
            _ColorMapLineThickness = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults for the DiagramVR look: a dark grey, solid line three units wide until a caller
    ''' sets the ColorMap properties.
    ''' </summary>
    Private _ColorMapColor As System.Drawing.Color = Color.DarkGray
    Private _ColorMapDashStyle As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
    Private _ColorMapLineThickness As Integer = 3

    ''' <summary>
    ''' The look a workspace layer gives the pipe: its colour (Transparent for none), line thickness
    ''' (-1 for none), colour blend, and whether the layers show it.
    ''' </summary>
    Public Property LayerColor As Color = Color.Transparent
    Public Property LayerThickness As Integer = -1
    Public Property ColorBlend As System.Drawing.Drawing2D.ColorBlend
    ''' <summary>
    ''' Reads and writes the object's own Visible flag, so there is no separate layer state;
    ''' changing Visible anywhere else changes this value too.
    ''' </summary>
    Public Property VisibleInLayer As Boolean
        Get
            Return Visible
        End Get
        Set(value As Boolean)
            ' A pipe the layers hide is neither drawn nor picked.
            Visible = value
        End Set
    End Property


#Region "overrides"

    ''' <summary>
    ''' Selection handles and selection tests attach to the stroke itself rather than to the whole
    ''' group, so the label children are not part of the selected shape.
    ''' </summary>
    Public Overrides ReadOnly Property SelectionObject() As Northwoods.Go.GoObject
        Get
            Return Me.RealLink
        End Get
    End Property
#End Region

#Region "properties"
    ''' <summary>
    ''' Pipe data that drives colour, thickness, status and labels. OnLostSelection reads it with no
    ''' Nothing check, and SetPipeProperties stops at its first use when it is Nothing because its
    ''' catch block absorbs the error, so set it before the pipe is painted or deselected.
    ''' </summary>
    Public Property AFTPipe() As CPipe Implements AFTDiagramObject.RENVEVIAPipe
        Get
            Return mAFTPipe
        End Get
        Set(ByVal Value As CPipe)
            mAFTPipe = Value

        End Set
    End Property
    Public Property AFTJunctionType() As JunctionTypeEnum Implements AFTDiagramObject.RENVEVIAJunctionType
        Get

        End Get
        Set(ByVal Value As JunctionTypeEnum)
        End Set
    End Property

    Public Property AFTLabel() As AFTDiagramLabel Implements AFTDiagramObject.RENVEVIALabel
        Get
            AFTLabel = Me.Label
        End Get
        Set(ByVal Value As AFTDiagramLabel)
        End Set
    End Property

    Public Property AFTLabelAlign() As RENVEVIADiagramAlign Implements AFTDiagramObject.RENVEVIALabelAlign
        Get
            Return mAFTLabelAlign
        End Get
        Set(ByVal Value As RENVEVIADiagramAlign)
            mAFTLabelAlign = Value

        End Set
    End Property

    ''' <summary>
    ''' Constant for this class, so callers working through AFTDiagramObject can tell a pipe apart
    ''' without a type test.
    ''' </summary>
    Public ReadOnly Property AFTType() As RENVEVIADiagramObjectType Implements AFTDiagramObject.RENVEVIAType
        Get
            AFTType = RENVEVIADiagramObjectType.Pipe

        End Get

    End Property
#End Region


#Region "variables"
    Private mAFTPipe As CPipe
    Private mAFTLabelAlign As RENVEVIADiagramAlign
    ''' <summary>
    ''' Annotation that OnBoundsChanged moves along with the pipe; it is moved only while its
    ''' annotation data is anchored at a pipe whose looked-up GoPipe is this object.
    ''' </summary>
    Public AFTAnchoredAnnotation As AFTDiagramAnnotation
#End Region

    ''' <summary>
    ''' Runs when the pipe's bounds change; a change in size alone with the same top-left corner
    ''' does nothing. On a move, the anchored annotation, its connecting line and the stored VR
    ''' label coordinates are shifted by the same delta. For example, a move from (100,50) to
    ''' (130,40) adds 30 to each Left or X value and subtracts 10 from each Top or Y value. Any
    ''' exception ends the adjustment where it occurred and is absorbed.
    ''' </summary>
    Protected Overrides Sub OnBoundsChanged(ByVal old As System.Drawing.RectangleF)
        MyBase.OnBoundsChanged(old)
        If old.Location <> Bounds.Location Then
            Try
                If Me.AFTAnchoredAnnotation Is Nothing Then
                ElseIf AFTAnchoredAnnotation.AFTAnnotation.AnchorObjTag > 0 And AFTAnchoredAnnotation.AFTAnnotation.AnchorType = AnchorTypeEnums.AtPipe Then
                    ' Looks the anchor tag up through PipeIndexFromTag and PipeObj and goes on
                    ' only if that entry's GoPipe is this very instance, so an annotation anchored
                    ' at another pipe is left alone.
                    If PipeObj(PipeIndexFromTag(Me.AFTAnchoredAnnotation.AFTAnnotation.AnchorObjTag)).GoPipe Is Me Then
                        ' An annotation that is itself in the workspace selection is skipped, so
                        ' one dragged together with the pipe is not shifted a second time.
                        If FORMWorkspace.DiagramWS.Selection.Contains(Me.AFTAnchoredAnnotation) Then
                        Else
                            Me.AFTAnchoredAnnotation.Top += (Me.Top - old.Top)
                            Me.AFTAnchoredAnnotation.Left += (Me.Left - old.Left)
                            Me.AFTAnchoredAnnotation.Line.Top += (Me.Top - old.Top)
                            Me.AFTAnchoredAnnotation.Line.Left += (Me.Left - old.Left)
                        End If
                    End If
                End If
                If Me.AFTPipe Is Nothing Then
                Else
                    ' Each coordinate is shifted only when it differs from -999999; a coordinate
                    ' holding that value keeps it after the move.
                    If Me.AFTPipe.VRLabelX <> -999999 Then
                        Me.AFTPipe.VRLabelX += (Me.Left - old.Left)
                    End If
                    If Me.AFTPipe.VRLabelY <> -999999 Then
                        Me.AFTPipe.VRLabelY += (Me.Top - old.Top)
                    End If
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

#Region "label setup"

    ''' <summary>
    ''' Builds the pipe with a hidden, movable GoText as the mid label and an AFTDiagramLabel child
    ''' that carries labelText. The Label property later finds that child as the first
    ''' AFTDiagramLabel in the group. AdjustingStyle End makes the library adjust only the end
    ''' segments when a connected node moves, which leaves the interior points the editing methods
    ''' create in place.
    ''' </summary>
    Public Sub New(ByVal labelText As String)
        Dim t As New Northwoods.Go.GoText
        t.Selectable = True
        t.AutoResizes = True
        t.Editable = False
        t.Movable = True
        t.Visible = False
        Movable = True
        Me.MidLabel = t
        AvoidsNodes = False
        AdjustingStyle = Northwoods.Go.GoLinkAdjustingStyle.End

        Me.Style = Northwoods.Go.GoStrokeStyle.Default
        Curviness = 100

        Dim lbl As New AFTDiagramLabel(Me)
        lbl.Text = labelText
        lbl.Editable = False
        lbl.Movable = True

        ' After this Add, the Label property returns lbl, so the following lines configure the
        ' label just created.
        Add(lbl)
        Label.ConnectionColor = Color.Empty
        Label.Bordered = False
        PickableBackground = False
        ' Places the label 20 units above its connection point on the link; PositionLinkLabel
        ' later overwrites this offset when the user drags the label.
        Label.Offset = New SizeF(0, -20)
        Label.ViewName = "DiagramWS"
        Me.PenColor = Color.Gray
    End Sub
    Public Overrides Sub SetSpotLocation(ByVal spot As Integer, ByVal newp As System.Drawing.PointF)
        MyBase.SetSpotLocation(spot, newp)
    End Sub


#Region "    Selectable code"
    Public Overrides Property Selectable() As Boolean
        Get
            Return MyBase.Selectable
        End Get
        Set(ByVal newValue As Boolean)
            MyBase.Selectable = newValue
        End Set
    End Property
#End Region


    ''' <summary>
    ''' The path is not laid out while the object is Initializing, so labels are never positioned
    ''' against a half-built path. The base call regenerates the stroke first, so every label below
    ''' is placed against the new points. Each child goes to PositionLinkLabel, which ignores
    ''' anything that is not an IAFTLabel.
    ''' </summary>
    Public Overrides Sub LayoutChildren(ByVal childchanged As Northwoods.Go.GoObject)

        Dim child As Northwoods.Go.GoObject
        Dim l As IAFTLabel
        Dim labelgrp As Northwoods.Go.GoGroup
        Dim en As Northwoods.Go.GoGroupEnumerator

        If (Me.Initializing) Then
            Exit Sub
        End If

        MyBase.LayoutChildren(childchanged) ' generate path
        Try
            en = Me.GetEnumerator
            While en.MoveNext
                child = en.Current
                ' Reset on every pass so a non-label child hands Nothing to PositionLinkLabel
                ' instead of the previous child's label.
                l = Nothing
                If (TypeOf child Is IAFTLabel) Then
                    l = child
                End If
                PositionLinkLabel(l, childchanged)
            End While
        Finally
            en.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Tests the stroke segment by segment. A segment counts when either endpoint lies in the
    ''' rectangle or when RENVEVIADiagramGlobal.SegemntIntersectsRectangle reports a crossing. The
    ''' rectangle is a ByVal structure, so the one-unit inflation on every side does not reach the
    ''' caller; for example, (0,0,10,10) becomes (-1,-1,12,12). A stroke with fewer than two points
    ''' returns False. Any exception is shown in a message box and also returns False.
    ''' </summary>
    Public Function PipeIntersectsRectangle(ByVal rect As System.Drawing.RectangleF) As Boolean
        Dim p1 As New PointF
        Dim sp1 As PointF
        Dim sp2 As PointF
        Dim s As Northwoods.Go.GoStroke

        Try
            s = Me.RealLink
            rect.Inflate(1, 1)
            Dim numpts As Integer = CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount
            For i As Integer = 0 To numpts - 2 Step 1

                sp1 = s.GetPoint(i)
                sp2 = s.GetPoint(i + 1)
                If (rect.Contains(sp1) Or rect.Contains(sp2)) Then
                    Return True
                Else
                    If RENVEVIADiagramGlobal.SegemntIntersectsRectangle(sp1, sp2, rect) Then
                        Return True
                    End If
                End If

            Next
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns two points: the minimum corner and the maximum corner of the box spanned by p1 and
    ''' p2, with any negative coordinate clamped to 0. For example, p1 (5,-3) and p2 (-2,8) give
    ''' (0,0) and (5,8).
    ''' </summary>
    Public Function AFTGetMinMaxPoints(ByVal p1 As System.Drawing.PointF, ByVal p2 As System.Drawing.PointF) As PointF()
        Dim points As PointF()
        Dim minX, minY, maxX, maxY As Single

        If p1.X > p2.X Then
            minX = p2.X
            maxX = p1.X
        Else
            minX = p1.X
            maxX = p2.X
        End If

        If p1.Y > p2.Y Then
            minY = p2.Y
            maxY = p1.Y
        Else
            minY = p1.Y
            maxY = p2.Y
        End If
        If minX < 0 Then minX = 0
        If minY < 0 Then minY = 0
        If maxX < 0 Then maxX = 0
        If maxY < 0 Then maxY = 0

        ReDim points(1)
        points(0) = New PointF(minX, minY)
        points(1) = New PointF(maxX, maxY)

        Return points
    End Function

    ''' <summary>
    ''' Cached base pen colour. Empty tells SetPipeProperties to recompute it from the pipe's
    ''' PipeColor or the workspace preference; OnGotSelection and OnLostSelection write it directly.
    ''' </summary>
    Private CurrentColor As Color = Color.Empty

    ''' <summary>
    ''' Call after the pipe's colour data or the workspace pipe colour changes. Clearing the cache
    ''' makes the next paint re-read them instead of reusing the old colour.
    ''' </summary>
    Public Sub InvalidateViewsResetColor()
        CurrentColor = Color.Empty
        Me.InvalidateViews()
    End Sub

    ''' <summary>
    ''' True after SetPipeProperties finds this pipe's label to be the sole selection in the
    ''' workspace or DiagramMap view; Paint then draws the lock image for an unmovable pipe. It is
    ''' reset at the start of every SetPipeProperties call.
    ''' </summary>
    Private PaintLock As Boolean = False
    ''' <summary>
    ''' Set by AddSelectionHandles and OnGotSelection and cleared by OnLostSelection; while it is
    ''' True, SetPipeProperties does not apply the layer colour.
    ''' </summary>
    Private Selected As Boolean

    ''' <summary>
    ''' The order matters. The base colour (or a layer's) is set first, then the workspace link colour, then the
    ''' selection highlight, then width and dash. The arrow sizes are taken from the final pen
    ''' width, so they must come last.
    ''' </summary>
    Public Sub SetPipeProperties(ByVal view As Northwoods.Go.GoView)
        ' Reset before the Initializing check, so a pipe that is still initializing never reports
        ' PaintLock.
        PaintLock = False
        ' Width used for pipes whose ModelStatus is 1, 3 or 4 when closed symbols are drawn, and
        ' as the base of their arrowhead size.
        Const ClosedWidth As Single = 2
        ' Any exception ends the method quietly and leaves whatever pen settings were already
        ' applied.
        Try
            Dim f As Single
            Dim rect As New Northwoods.Go.GoRectangle
            If Me.Initializing Then Exit Sub

            'Printer and viewer code
            If CurrentColor.IsEmpty Then
                If AFTPipe.PipeColor = Color.Empty Then
                    If Me.Pen.Color <> COMPDATA.WorkspacePref.PipeColor Then Me.Pen.Color = COMPDATA.WorkspacePref.PipeColor
                Else
                    If Me.Pen.Color <> AFTPipe.PipeColor Then Me.Pen.Color = AFTPipe.PipeColor
                End If
                CurrentColor = Me.Pen.Color
            Else
                If Me.Pen.Color <> CurrentColor Then Me.Pen.Color = CurrentColor
            End If
            ' The colour a workspace layer gives the pipe is drawn over the base colour (not over
            ' the selection highlight).
            If Not Selected And Not LayerColor.Equals(Color.Transparent) Then Me.Pen.Color = LayerColor
            ' In the workspace view, a non-empty WkspLinkPipeColor replaces both the base colour
            ' and the layer colour, even for a selected pipe.
            If view.Name = FORMWorkspace.DiagramWS.Name Then
                If AFTPipe Is Nothing Then
                ElseIf AFTPipe.WkspLinkPipeColor.IsEmpty Then
                Else
                    Me.Pen.Color = AFTPipe.WkspLinkPipeColor
                End If
            End If
            ' The workspace and DiagramMap views share these rules. The pipe takes the view's
            ' selection colour and sets PaintLock when its label is the single selected object.
            If view.Name = FORMWorkspace.DiagramWS.Name Or view.Name = "DiagramMap" Then
                If view.Selection.Count = 1 And view.Selection.Contains(Me.AFTLabel) Then
                    Me.Pen.Color = view.PrimarySelectionColor
                    PaintLock = True
                End If
                ' A PipeThickness of -1 means the width comes from GetPipeThickness; a layer's
                ' thickness (LayerThickness, -1 for none) is drawn instead of either.
                If AFTPipe.PipeThickness = -1 Then
                    Me.Pen.Width = GetPipeThickness(AFTPipe)
                Else
                    Me.Pen.Width = AFTPipe.PipeThickness
                End If
                If LayerThickness > -1 Then Me.Pen.Width = LayerThickness
                ' Only for ShowOnWorkspace 5, UseClosedSymbols -1 and a ModelStatus of 1, 3 or 4
                ' is the width forced to ClosedWidth and the dash set to the preferred closed-pipe
                ' style; every other case draws solid. For example, PipeThickness -1 takes
                ' GetPipeThickness, a LayerThickness of 4 then gives width 4, and the closed case
                ' finally makes it 2.
                If AFTPipe.ShowOnWorkspace = 5 Then
                    If COMPDATA.WorkspacePref.UseClosedSymbols = -1 And (AFTPipe.ModelStatus = 1 Or AFTPipe.ModelStatus = 3 Or AFTPipe.ModelStatus = 4) Then
                        If (AFTPipe.ModelStatus = 1) Or (AFTPipe.ModelStatus = 3) Or (AFTPipe.ModelStatus = 4) Then
                            Me.Pen.Width = ClosedWidth
                            If Me.Pen.DashStyle <> COMPDATA.WorkspacePref.ClosedPipeStyle Then
                                Me.Pen.DashStyle = COMPDATA.WorkspacePref.ClosedPipeStyle
                            End If
                        Else
                            If Me.Pen.DashStyle <> System.Drawing.Drawing2D.DashStyle.Solid Then
                                Me.Pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                            End If
                        End If

                    Else
                        If Me.Pen.DashStyle <> System.Drawing.Drawing2D.DashStyle.Solid Then
                            Me.Pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                        End If
                    End If
                Else
                    If Me.Pen.DashStyle <> System.Drawing.Drawing2D.DashStyle.Solid Then
                        Me.Pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    End If
                End If
                'Map code
            ElseIf view.Name = FORMVisual.DiagramVR.Name Then

                If Me.Pen.Color <> ColorMapColor Then
                    Me.Pen.Color = ColorMapColor
                End If
                If DiagramVRLabel Is Nothing Then
                ElseIf view.Selection.Count = 1 Then
                    If view.Selection.Contains(Me.DiagramVRLabel) Then
                        Me.Pen.Color = FORMWorkspace.DiagramWS.PrimarySelectionColor
                    End If
                End If

                If Me.Pen.Width <> ColorMapLineThickness Then
                    Me.Pen.Width = ColorMapLineThickness
                End If
                If Me.Pen.DashStyle <> ColorMapDashStyle Then
                    Me.Pen.DashStyle = ColorMapDashStyle
                End If

            End If


            ' ArrowsOnPipes acts as a percentage that enlarges the arrowhead beyond the base
            ' width. With ArrowsOnPipes 50 and pen width 3, f is 0.5, the width is 3*0.5+3 = 4.5,
            ' and the shaft and head lengths are 9 each. Pipes with ModelStatus 1, 3 or 4 use
            ' ClosedWidth as the base instead, giving 2*0.5+2 = 3 and lengths of 6.
            If COMPDATA.WorkspacePref.ArrowsOnPipes > 0 Then
                If AFTPipe.ModelStatus = 1 Or AFTPipe.ModelStatus = 3 Or AFTPipe.ModelStatus = 4 Then
                    Me.ToArrow = True
                    f = CSng(COMPDATA.WorkspacePref.ArrowsOnPipes / 100)
                    Me.ToArrowWidth = ClosedWidth * f + ClosedWidth
                    f = CType(f * 2 / 1.5, Single)
                    Me.ToArrowShaftLength = 2 * Me.ToArrowWidth  ' can be 0, this makes sure arrow head density goes down with the shaft increase
                    Me.ToArrowLength = 2 * Me.ToArrowWidth
                Else
                    Me.ToArrow = True
                    f = CSng(COMPDATA.WorkspacePref.ArrowsOnPipes / 100)
                    Me.ToArrowWidth = Me.Pen.Width * f + Me.Pen.Width
                    f = CType(f * 2 / 1.5, Single)
                    Me.ToArrowShaftLength = 2 * Me.ToArrowWidth  ' can be 0, this makes sure arrow head density goes down with the shaft increase
                    Me.ToArrowLength = 2 * Me.ToArrowWidth
                End If
            Else
                ' A zero or negative preference turns the arrowhead off and zeroes every size, so
                ' no old arrow dimensions linger.
                Me.ToArrow = False
                Me.ToArrowWidth = 0
                Me.ToArrowShaftLength = 0
                Me.ToArrowLength = 0
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Below the view's greeking scale on screen, the base draws with the pen as last set;
    ''' properties are not recomputed and no lock image is drawn. Otherwise the pen is configured,
    ''' the link is drawn, and an unmovable pipe may get a lock image. The image is placed left of
    ''' the label: its right edge sits 8 units before Label.Location.X, and its top sits 4 units
    ''' above Label.Location.Y.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
        If view.DocScale < view.PaintGreekScale And Not view.IsPrinting Then
            MyBase.Paint(g, view)
            Exit Sub
        End If

        Me.SetPipeProperties(view)
        MyBase.Paint(g, view)
        If Me.Movable Then
        Else
            ' VB's And binds tighter than Or, so this reads: PaintLock, or ShowLockState All, or
            ' (ShowLockState Selected and the pipe data marked Selected).
            If PaintLock Or FORMWorkspace.ShowLockState = WorkspaceForm.ShowLockStateEnum.All Or FORMWorkspace.ShowLockState = WorkspaceForm.ShowLockStateEnum.Selected And Me.AFTPipe.Selected Then

                g.DrawImageUnscaled(FORMWorkspace.LockImage, CInt(Me.Label.Location.X - FORMWorkspace.LockImage.Width - 8), CInt(Me.Label.Location.Y - 4))
            End If
        End If
    End Sub


#Region "clean up"

#End Region

    ''' <summary>
    ''' A label the user has just dragged (l is childchanged) is re-anchored to the nearest point on
    ''' the path. Its Offset, Segment and SegmentPercentage are recorded. For example, on segment
    ''' (0,0)-(100,0) a label centred at (30,20) gets nearest point (30,0), offset (0,20), segment 0
    ''' and 30 percent. Any other label is re-centred at its LinkLabelConnectionPoint plus its
    ''' stored Offset, so it keeps its displacement while the path changes.
    ''' </summary>
    Private Sub PositionLinkLabel(ByVal l As IAFTLabel, ByVal childchanged As Northwoods.Go.GoObject)
        If l Is Nothing Then
            Return
        End If
        Dim loc As System.Drawing.PointF

        If l Is childchanged Then
            loc = childchanged.Center
            Dim ll As Northwoods.Go.GoStroke
            ll = Me.RealLink

            ' A huge starting distance lets the first segment always win. Squared distances are
            ' compared because no square root is needed to find the smallest, and a later segment
            ' must be strictly closer to take over.
            Dim closest As Single = 1.0E+21
            Dim onlink As System.Drawing.PointF
            Dim cp As PointF

            Dim seg As Integer = -1
            Dim numpts As Integer = ll.PointsCount
            For i As Integer = 0 To numpts - 2 Step 1


                Dim p0 As PointF = ll.GetPoint(i)
                Dim p1 As PointF = ll.GetPoint(i + 1)

                Northwoods.Go.GoStroke.NearestPointOnLine(p0, p1, loc, onlink)
                Dim dist As Single = (onlink.X - loc.X) * (onlink.X - loc.X) + (onlink.Y - loc.Y) * (onlink.Y - loc.Y)

                If dist < closest Then
                    closest = dist
                    cp = onlink
                    seg = i
                End If
            Next
            ' With fewer than two points no segment is examined, seg stays -1, and the label's
            ' stored placement is left untouched.
            If seg > -1 Then
                l.Offset = New SizeF(loc.X - cp.X, loc.Y - cp.Y)
                l.Segment = seg
                Dim p0 As PointF = ll.GetPoint(seg)
                Dim p1 As PointF = ll.GetPoint(seg + 1)
                Dim p2 As PointF = cp

                Dim dist0 As Double = Math.Sqrt((p0.X - p2.X) * (p0.X - p2.X) + (p0.Y - p2.Y) * (p0.Y - p2.Y))
                Dim dist2 As Double = Math.Sqrt((p0.X - p1.X) * (p0.X - p1.X) + (p0.Y - p1.Y) * (p0.Y - p1.Y))
                ' A zero-length segment would divide by zero, so its percentage is pinned to 0.
                If dist2 <= 0 Then
                    l.SegmentPercentage = 0
                Else
                    l.SegmentPercentage = CType(dist0 * 100 / dist2, Single)
                End If
            End If
        Else
            Dim delta As SizeF
            delta = l.Offset
            Dim pt As PointF = l.LinkLabelConnectionPoint
            CType(l, Northwoods.Go.GoObject).Center = New PointF(pt.X + delta.Width, pt.Y + delta.Height)
        End If
    End Sub

    ''' <summary>
    ''' Reads and writes the text of the Label child. When the pipe has no such child, Label returns
    ''' a new label that is not attached, so Get returns that label's text and Set changes nothing
    ''' on the diagram.
    ''' </summary>
    Property Text() As String Implements AFTDiagramObject.Text
        Get
            Dim tl As Northwoods.Go.GoText
            tl = Me.Label
            If Not tl Is Nothing Then
                Return tl.Text
            Else
                Return ""
            End If
        End Get

        Set(ByVal Value As String)
            Dim tl As Northwoods.Go.GoText
            tl = Me.Label
            If Not tl Is Nothing Then

                tl.Text = Value
            End If

        End Set
    End Property


    ''' <summary>
    ''' Returns the first AFTDiagramLabel among the group's children in enumeration order. The
    ''' Finally disposes the enumerator even on the early Return. When no such child exists, a new
    ''' label that is not added to the pipe is returned, so this property never yields Nothing.
    ''' </summary>
    Public ReadOnly Property Label() As AFTDiagramLabel
        Get
            Dim child As Northwoods.Go.GoObject
            Dim en As Northwoods.Go.GoGroupEnumerator
            Try
                en = Me.GetEnumerator
                While en.MoveNext
                    child = en.Current

                    Dim l As AFTDiagramLabel = Nothing
                    If TypeOf child Is AFTDiagramLabel Then
                        l = child
                    End If

                    If Not l Is Nothing Then
                        Return l
                    End If

                End While
            Finally
                en.Dispose()
            End Try

            Return New AFTDiagramLabel(Nothing)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Marks the pipe as selected for SetPipeProperties. Handles are added only to a movable pipe,
    ''' so an unmovable pipe cannot be reshaped by dragging handles.
    ''' </summary>
    Public Overrides Sub AddSelectionHandles(ByVal sel As Northwoods.Go.GoSelection, ByVal selectedObj As Northwoods.Go.GoObject)
        Selected = True
        If Me.Movable Then
            MyBase.AddSelectionHandles(sel, selectedObj)
        End If
    End Sub


    ''' <summary>
    ''' Switches the pen to the view's primary selection colour and stores that colour in
    ''' CurrentColor, so later SetPipeProperties calls keep the highlight instead of restoring the
    ''' base colour.
    ''' </summary>
    Public Overrides Sub OnGotSelection(ByVal selection As Northwoods.Go.GoSelection)
        MyBase.OnGotSelection(selection)
        Selected = True
        If Me.PenColor <> selection.View.PrimarySelectionColor Then Me.PenColor = selection.View.PrimarySelectionColor
        If Me.BrushColor <> selection.View.PrimarySelectionColor Then
        End If

        Me.CurrentColor = selection.View.PrimarySelectionColor

    End Sub

    ''' <summary>
    ''' Restores the pen and the CurrentColor cache to the pipe's PipeColor, or to the workspace
    ''' pipe colour when PipeColor is Empty; this needs AFTPipe to be set.
    ''' </summary>
    Public Overrides Sub OnLostSelection(ByVal selection As Northwoods.Go.GoSelection)
        MyBase.OnLostSelection(selection)
        Selected = False
        If AFTPipe.PipeColor = Color.Empty Then
            If Me.PenColor <> COMPDATA.WorkspacePref.PipeColor Then Me.PenColor = COMPDATA.WorkspacePref.PipeColor
            Me.CurrentColor = COMPDATA.WorkspacePref.PipeColor
        Else
            If Me.PenColor <> AFTPipe.PipeColor Then Me.PenColor = AFTPipe.PipeColor
            Me.CurrentColor = AFTPipe.PipeColor
        End If

    End Sub


    ' called by context menu
    Public Sub Properties_Command(ByVal sender As Object, ByVal e As EventArgs)
        ' FindView returns the view the context menu belongs to; when it finds none, nothing is
        ' selected and no properties are shown.
        Dim view As Northwoods.Go.GoView = Northwoods.Go.GoContextMenu.FindView(CType(sender, MenuItem))
        If Not view Is Nothing Then
            ' select the object
            view.Selection.Select(Me)
            ' display the properties for the object
            ShowProperties()
        End If
    End Sub

    Public Sub ShowProperties()
        MessageBox.Show("properties for FlowLink NYI")
    End Sub

    ''' <summary>
    ''' Returns the index of the longest segment, measured from point ind to point ind+1. Ties keep
    ''' the earlier index, and a stroke with fewer than two points or only zero-length segments
    ''' returns 0. For example, the points (0,0), (10,0), (10,30) have lengths 10 and 30, so the
    ''' result is 1.
    ''' </summary>
    Public Function LongestSegment() As Integer
        Dim segId As Integer = 0
        Dim ind As Integer
        Dim d1 As New Single
        d1 = 0
        For ind = 0 To CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 2
            Dim tempd As Single
            tempd = Math.Sqrt(Math.Pow(CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(ind).X - CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(ind + 1).X, 2) + Math.Pow(CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(ind).Y - CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(ind + 1).Y, 2))
            If d1 < tempd Then
                d1 = tempd
                segId = ind
            End If
        Next
        LongestSegment = segId
    End Function

    'version for multiple points insertion (one end sentence shange => up to two)
    'protect against cases when only potentially points were inserted (like in orthogonal routing)
    Public Sub InsertPoint(ByVal Points As Integer, ByVal v As AFTDiagram)
        ' Only the first insertion follows the last input point; every further one uses the
        ' longest segment. That flag is read only in the line style, so other styles treat each
        ' call alike.
        Dim ind As Integer
        For ind = 1 To Points
            If (ind > 1) Then
                InsertPoint(v, True)
            Else
                InsertPoint(v, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one bend by the diagram's draw style. Line style splits a segment at its midpoint: the
    ''' segment nearest the last input point, or the longest one when that point has a negative
    ''' coordinate or useLongestSegment is set. For example, segment (0,0)-(40,20) gains (20,10) at
    ''' index ind+1. The orthogonal style builds a detour or corner, and the isometric style snaps
    ''' the midpoint to the iso grid. Any other style leaves the stroke unchanged.
    ''' </summary>
    Public Sub InsertPoint(ByVal v As AFTDiagram, ByVal useLongestSegment As Boolean)


        If v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line Then 'line style
            Dim l As Northwoods.Go.GoStroke
            Dim pt As PointF
            Dim pp As PointF
            Dim ind As Integer

            l = Me.RealLink

            pt = v.LastInput.DocPoint
            If pt.X < 0 Or pt.Y < 0 Or useLongestSegment Then
                'default route is insert at longest segment
                ind = LongestSegment()
            Else
                'code to insert new point (order agnostic)
                ind = l.GetSegmentNearPoint(pt)
            End If
            ' GetSegmentNearPoint returns -1 when no segment is near, and the first segment is
            ' used then.
            If ind = -1 Then
                ind = 0
            End If

            pp = New PointF((l.GetPoint(ind).X + l.GetPoint(ind + 1).X) / 2, (l.GetPoint(ind).Y + l.GetPoint(ind + 1).Y) / 2)
            l.InsertPoint(ind + 1, pp)
        ElseIf v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Then  'orthogonal style
            Dim l As Northwoods.Go.GoStroke
            Dim pp As PointF
            Dim ind As Integer
            Dim sp1, sp2, sp3, mp1, mp2 As PointF
            l = Me.RealLink
            ' A straight two-point pipe becomes a four-point detour offset by one grid cell width
            ' plus 2: downward for a horizontal line and rightward otherwise. For example,
            ' (0,0)-(100,0) with a cell width of 10 becomes (0,0), (0,12), (100,12), (100,0).
            If CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount = 2 Then
                sp1 = l.GetPoint(0)
                sp2 = l.GetPoint(1)
                If (sp1.Y = sp2.Y) Then
                    Dim arrPoints(3) As PointF
                    arrPoints(0) = sp1
                    arrPoints(1) = New PointF(sp1.X, sp1.Y + v.GridCellSize.Width + 2)
                    arrPoints(2) = New PointF(sp2.X, sp2.Y + v.GridCellSize.Width + 2)
                    arrPoints(3) = sp2
                    l.SetPoints(arrPoints)
                Else
                    Dim arrPoints(3) As PointF
                    arrPoints(0) = sp1
                    arrPoints(1) = New PointF(sp1.X + v.GridCellSize.Width + 2, sp1.Y)
                    arrPoints(2) = New PointF(sp2.X + v.GridCellSize.Width + 2, sp2.Y)
                    arrPoints(3) = sp2
                    l.SetPoints(arrPoints)
                End If
            ElseIf (CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount > 2) Then
                ind = LongestSegment()
                If (ind = 0) Then
                    ind = 1
                End If
                sp2 = l.GetPoint(ind)
                sp1 = l.GetPoint(ind - 1)
                sp3 = l.GetPoint(ind + 1)
                mp1 = AFTDiagramPipeRealLink.MidPoint(sp1, sp2)
                mp2 = AFTDiagramPipeRealLink.MidPoint(sp2, sp3)
                Dim cornerRectangle As RectangleF = AFTDiagram.AFTGetRectangleFrom2Points(mp1, mp2)

                ' Takes the first corner of the midpoints' rectangle that does not hit the stroke,
                ' checking top-left, top-right, bottom-left, then bottom-right. ContainsPoint is a
                ' hit test on the drawn line, so a corner already on the path is skipped. When all
                ' four corners hit, nothing changes.
                pp = New PointF(cornerRectangle.Left, cornerRectangle.Top)
                If l.ContainsPoint(pp) Then
                    pp = New PointF(cornerRectangle.Right, cornerRectangle.Top)
                    If l.ContainsPoint(pp) Then
                        pp = New PointF(cornerRectangle.Left, cornerRectangle.Bottom)
                        If l.ContainsPoint(pp) Then
                            pp = New PointF(cornerRectangle.Right, cornerRectangle.Bottom)
                            If l.ContainsPoint(pp) Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                Dim lst As New List(Of PointF)
                For n As Integer = 0 To l.PointsCount - 1
                    If n = ind Then
                        lst.Add(mp1)
                        lst.Add(pp)
                        lst.Add(mp2)
                    Else
                        lst.Add(l.GetPoint(n))
                    End If
                Next
                l.SetPoints(lst.ToArray)
            End If


        ElseIf v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then 'Isometric style
            Dim l As Northwoods.Go.GoStroke
            Dim pt As PointF
            Dim pp As PointF
            Dim ind As Integer

            l = Me.RealLink

            ' Isometric style always uses the segment nearest the last input point and ignores
            ' useLongestSegment. The midpoint goes through the workspace grid's GetIsoGridPoint
            ' before insertion, so the new bend lies on the iso grid.
            pt = v.LastInput.DocPoint
            ind = l.GetSegmentNearPoint(pt)
            If ind = -1 Then
                ind = 0
            End If

            pp = New PointF((l.GetPoint(ind).X + l.GetPoint(ind + 1).X) / 2, (l.GetPoint(ind).Y + l.GetPoint(ind + 1).Y) / 2)
            pp = CType(FORMWorkspace.DiagramWS.Grid, RENVEVIAViewGrid).GetIsoGridPoint(pp)
            l.InsertPoint(ind + 1, pp)
        End If

    End Sub

    ''' <summary>
    ''' Reports whether the segment from the inserted corner to the second original point is
    ''' vertical (same X) or horizontal.
    ''' </summary>
    <Serializable()> _
    Friend Enum EndSegmentOrientation
        horz
        vert
    End Enum

    ''' <summary>
    ''' Builds the bounding rectangle of points StartPointIndex and StartPointIndex+1. p5 becomes
    ''' the top corner and p4 the bottom corner not occupied by either point. For example,
    ''' (0,0)-(40,30) gives p5 (40,0) and p4 (0,30). Bottom inserts p4 and returns horz because 0
    ''' differs from 40; any other corner inserts p5 and returns vert. The corner always goes in at
    ''' index 1, whatever StartPointIndex is. With None nothing is inserted and the default value
    ''' horz is returned.
    ''' </summary>
    Public Function InsertCornerPoint(ByVal v As AFTDiagram, ByVal corner As SegmentCornerEnum, Optional ByVal StartPointIndex As Integer = 0) As EndSegmentOrientation
        Dim p1, p2, p3, p4, p5 As PointF
        Dim p6, p7, p8 As PointF
        If corner <> SegmentCornerEnum.None Then
            p1 = CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(StartPointIndex)
            p2 = CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(StartPointIndex + 1)
            Dim cornerRectangle As RectangleF = AFTDiagram.AFTGetRectangleFrom2Points(CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(StartPointIndex), CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(StartPointIndex + 1))
            p7 = New PointF(cornerRectangle.Left, cornerRectangle.Top)
            p8 = New PointF(cornerRectangle.Right, cornerRectangle.Top)
            p6 = New PointF(cornerRectangle.Left, cornerRectangle.Bottom)
            p3 = New PointF(cornerRectangle.Right, cornerRectangle.Bottom)
            If p7 = p1 Then
                p5 = p8
            End If
            If p8 = p1 Then
                p5 = p7
            End If
            If p6 = p1 Then
                p4 = p3
            End If
            If p3 = p1 Then
                p4 = p6
            End If
            If p7 = p2 Then
                p5 = p8
            End If
            If p8 = p2 Then
                p5 = p7
            End If
            If p6 = p2 Then
                p4 = p3
            End If
            If p3 = p2 Then
                p4 = p6
            End If

            If corner = SegmentCornerEnum.Bottom Then
                CType(Me.RealLink, Northwoods.Go.GoStroke).InsertPoint(1, p4)
                If p4.X = p2.X Then
                    InsertCornerPoint = EndSegmentOrientation.vert
                Else
                    InsertCornerPoint = EndSegmentOrientation.horz
                End If
            Else
                CType(Me.RealLink, Northwoods.Go.GoStroke).InsertPoint(1, p5)
                If p5.X = p2.X Then
                    InsertCornerPoint = EndSegmentOrientation.vert
                Else
                    InsertCornerPoint = EndSegmentOrientation.horz
                End If
            End If

        End If
    End Function


    ''' <summary>
    ''' Drops each interior point whose two original neighbours share its X, or share its Y, so
    ''' straight horizontal or vertical runs keep only their ends. For example, (0,0), (0,10),
    ''' (0,20), (30,20) becomes (0,0), (0,20), (30,20). The first and last points are always kept; a
    ''' single point comes back twice, and an empty stroke throws.
    ''' </summary>
    Public Sub RemoveExtraVertices()
        Dim tempPointsList As New List(Of PointF)
        For i = 0 To CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
            tempPointsList.Add(CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(i))
        Next

        Dim finalPointsList As New List(Of PointF)
        Dim currentPoint As PointF = tempPointsList(0)
        finalPointsList.Add(currentPoint)
        For i = 1 To tempPointsList.Count - 2
            ' previousPoint is the original neighbour even when that neighbour was dropped, so
            ' each decision uses the unedited points.
            Dim previousPoint As PointF = currentPoint
            currentPoint = tempPointsList(i)
            Dim nextPoint As PointF = tempPointsList(i + 1)

            If (previousPoint.X = currentPoint.X And currentPoint.X = nextPoint.X) Then
                Continue For
            End If

            If (previousPoint.Y = currentPoint.Y And currentPoint.Y = nextPoint.Y) Then
                Continue For
            End If

            finalPointsList.Add(currentPoint)
        Next

        finalPointsList.Add(tempPointsList(tempPointsList.Count - 1))

        CType(Me.RealLink, Northwoods.Go.GoStroke).SetPoints(finalPointsList.ToArray())
    End Sub

    ''' <summary>
    ''' Gives every diagonal segment an elbow at (current.X, next.Y), so the path runs vertically
    ''' and then horizontally. For example, (0,0)-(30,40) becomes (0,0), (0,40), (30,40). Segments
    ''' that are already straight are copied unchanged and the final point is appended once. An
    ''' empty stroke throws at the final Add.
    ''' </summary>
    Public Sub MakeOrthogonal()
        Dim tempPointsList As New List(Of PointF)
        For i = 0 To CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
            tempPointsList.Add(CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(i))
        Next

        Dim finalPointsList As New List(Of PointF)
        Dim counter As Integer = 0
        For i = 0 To tempPointsList.Count - 2

            Dim currentPoint As PointF = tempPointsList(i)
            Dim nextPoint As PointF = tempPointsList(i + 1)

            finalPointsList.Add(currentPoint)
            If currentPoint.X = nextPoint.X Then
                Continue For
            ElseIf currentPoint.Y = nextPoint.Y Then
                Continue For
            Else
                finalPointsList.Add(New PointF(currentPoint.X, nextPoint.Y))
            End If


        Next
        finalPointsList.Add(tempPointsList(tempPointsList.Count - 1))

        CType(Me.RealLink, Northwoods.Go.GoStroke).SetPoints(finalPointsList.ToArray())
    End Sub

    ''' <summary>
    ''' Produces the same point list as MakeOrthogonal: each diagonal segment gets an elbow at
    ''' (current.X, next.Y). Straight segments and the end points are kept as they are.
    ''' </summary>
    Public Sub MakeIsometric()
        Dim tempPointsList As New List(Of PointF)
        For i = 0 To CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
            tempPointsList.Add(CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(i))
        Next

        Dim finalPointsList As New List(Of PointF)
        Dim counter As Integer = 0
        For i = 0 To tempPointsList.Count - 2

            Dim currentPoint As PointF = tempPointsList(i)
            Dim nextPoint As PointF = tempPointsList(i + 1)

            finalPointsList.Add(currentPoint)
            If currentPoint.X = nextPoint.X Then
                Continue For
            ElseIf currentPoint.Y = nextPoint.Y Then
                Continue For
            Else
                finalPointsList.Add(New PointF(currentPoint.X, nextPoint.Y))
            End If


        Next
        finalPointsList.Add(tempPointsList(tempPointsList.Count - 1))

        CType(Me.RealLink, Northwoods.Go.GoStroke).SetPoints(finalPointsList.ToArray())
    End Sub

    ''' <summary>
    ''' Orthogonal styles must keep at least three points and every other style at least two; this
    ''' returns True only while one more point can go.
    ''' </summary>
    Public Function CanRemovePoint(ByVal v As AFTDiagram) As Boolean

        If v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Or v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal5 Then
            Return CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount > 3
        Else
            Return CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount > 2
        End If
    End Function

    ' version for multiple deletion points
    ' may need protect against link being several links long.
    Public Sub RemoveSegment(ByVal Count As Integer, ByVal v As AFTDiagram)
        Dim ind As Integer
        ' Each pass re-checks CanRemovePoint, so a Count larger than the removable points stops
        ' having an effect at the minimum instead of failing.
        For ind = 1 To Count
            If CanRemovePoint(v) Then
                RemoveSegment(v)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loops until CanRemovePoint is False; it ends because each RemoveSegment call in these states
    ''' removes exactly one point.
    ''' </summary>
    Public Sub RemoveSegmentsAll(ByVal v As AFTDiagram)
        While CanRemovePoint(v)
            RemoveSegment(v)
        End While
    End Sub

    ''' <summary>
    ''' Orthogonal styles always drop point 1, whatever the input location, and do nothing at three
    ''' points or fewer. Other styles start from the end point of the segment nearest the last input
    ''' and clamp that index. It is at least 1, or at least 2 when the from port has a FromSpot. It
    ''' is at most count-2, or at most count-3 when the to port has a ToSpot. For example, six
    ''' points, near segment 4 and a to-spot give 5, then 4, then 3.
    ''' </summary>
    Public Sub RemoveSegment(ByVal v As AFTDiagram)
        Dim p As PointF = v.LastInput.DocPoint
        Dim l As Northwoods.Go.GoStroke = Me.RealLink
        Dim ind As Integer

        ind = l.GetSegmentNearPoint(p) + 1

        ' fix up this index to make sure that removing that point leaves the link "valid"
        If v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Or v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal5 Then
            If l.PointsCount <= 3 Then Exit Sub
            Dim points As New List(Of PointF)
            For ind = 0 To l.PointsCount - 1
                If ind <> 1 Then
                    points.Add(l.GetPoint(ind))
                End If
            Next

            l.SetPoints(points.ToArray())
        Else
            ' The lower clamp also covers the -1 from GetSegmentNearPoint, which becomes 0 and
            ' then 1, so the start point is never removed.
            ind = Math.Max(ind, 1)
            Dim p2 As Northwoods.Go.GoPort
            p2 = Nothing
            If TypeOf FromPort Is Northwoods.Go.GoPort Then
                p2 = FromPort
            End If
            If Not p2 Is Nothing AndAlso p2.FromSpot <> Northwoods.Go.GoObject.NoSpot Then
                ind = Math.Max(ind, 2)
            End If
            ind = Math.Min(ind, CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 2)
            p2 = Nothing
            If TypeOf ToPort Is Northwoods.Go.GoPort Then
                p2 = ToPort
            End If
            If Not p2 Is Nothing AndAlso p2.ToSpot <> Northwoods.Go.GoObject.NoSpot Then
                ind = Math.Min(ind, CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 3)
            End If
            l.RemovePoint(ind)
        End If

    End Sub

    Public Sub AFTAlignLabel(ByVal alignment As RENVEVIADiagramAlign) Implements AFTDiagramObject.RENVEVIAAlignLabel
    End Sub

#Region "SnapToGrid"

    ''' <summary>
    ''' With snapping off, points saved by the view for this pipe are restored, but the current end
    ''' points are kept. Saved (0,0), (50,0), (50,40), (90,40) with current ends (5,5), (95,45) give
    ''' (5,5), (50,0), (50,40), (95,45). This edits view.AFTSavedPoints in place, and it happens
    ''' only when the saved list has more than two points and matches the stroke's count. With
    ''' snapping on, points are snapped and then reshaped by the draw style.
    ''' </summary>
    Public Sub AFTSnapToGrid(ByVal view As AFTDiagram) Implements AFTDiagramObject.AFTSnapToGrid
        Dim changed As Boolean
        If view.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.None Then
            If view.AFTSavedPoints Is Nothing Then 'brand new pipe

                Return
            End If
            If view.AFTSavedPipe Is Me Then
                If view.AFTSavedPoints.Count > 2 And view.AFTSavedPoints.Count = CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount Then
                    view.AFTSavedPoints.RemoveAt(0)
                    view.AFTSavedPoints.RemoveAt(view.AFTSavedPoints.Count - 1)
                    view.AFTSavedPoints.Insert(0, CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(0))
                    view.AFTSavedPoints.Add(CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 1))
                    CType(Me.RealLink, Northwoods.Go.GoStroke).SetPoints(view.AFTSavedPoints.ToArray)
                Else                  'something wrong we should never get here
                End If
            Else

            End If
        Else
            Dim first, last As Integer
            If Me.RealLink.FromNode Is Nothing Then
                first = 0 'include first points of an unconnected pipe
            Else
                first = 1 'do not include first point of connected pipe
            End If

            If Me.RealLink.ToNode Is Nothing Then
                last = CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 1 'include last point of an unconnected pipe
            Else
                first = CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 2 'do not include last point of connected pipe
            End If

            ' Every point is snapped to the grid, the end points included.
            For i As Integer = 0 To CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
                CType(Me.RealLink, Northwoods.Go.GoStroke).SetPoint(i, view.Grid.SnapPoint(CType(Me.RealLink, Northwoods.Go.GoStroke).GetPoint(i), Me, view))
            Next

            ' Outside BatchMode, a two-point pipe shorter than one grid cell is stretched to one
            ' cell to the right of its start. With a cell of 10, (20,20)-(25,20) becomes
            ' (20,20)-(30,20).
            If (CType(Me.RealLink, Northwoods.Go.GoStroke).PointsCount = 2) And Not BatchMode Then
                Dim l As Northwoods.Go.GoStroke = Me.RealLink
                Dim p0 As PointF = l.GetPoint(0)
                Dim p3 As PointF = l.GetPoint(1)
                If AFTDiagramPipeRealLink.Distance(p0, p3) < view.GridCellSize.Width Then
                    l.SetPoint(1, New PointF(p0.X + view.GridCellSize.Width, p0.Y))
                End If
            End If

            CType(Me.RealLink, AFTDiagramPipeRealLink).AFTCornerRectangle = RectangleF.Empty
            ' Works on a copy of the stroke and writes all points back with one SetPoints call. A
            ' diagonal two-point pipe gets a corner of its bounding rectangle inserted, making an
            ' L shape. For example, (0,0)-(40,30) gains (40,0). A pipe already horizontal or
            ' vertical keeps its points, but changed is still set, so the label is updated.
            If view.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Then 'orthogonal style


                Dim g As Northwoods.Go.GoStroke
                Dim g1 As Northwoods.Go.GoStroke
                Dim ind As Integer


                g1 = CType(Me.RealLink.Copy, Northwoods.Go.GoStroke) ' could have done this all along.


                If g1.PointsCount = 2 Then
                    Dim p0, p1, p2 As PointF
                    Dim cornerRectangle As RectangleF
                    Dim c1 As PointF
                    Dim c2 As PointF
                    Dim c3 As PointF
                    Dim c4 As PointF
                    changed = True
                    p0 = g1.GetPoint(0)
                    p1 = g1.GetPoint(1)
                    If p0.X = p1.X Or p0.Y = p1.Y Then
                    Else
                        cornerRectangle = AFTDiagram.AFTGetRectangleFrom2Points(p0, p1)
                        c1 = New PointF(cornerRectangle.Left, cornerRectangle.Top)
                        c2 = New PointF(cornerRectangle.Right, cornerRectangle.Top)
                        c3 = New PointF(cornerRectangle.Left, cornerRectangle.Bottom)
                        c4 = New PointF(cornerRectangle.Right, cornerRectangle.Bottom)

                        Select Case True
                            Case p0.Equals(c1)
                                If p1.Equals(c2) Or p1.Equals(c3) Then
                                Else
                                    g1.InsertPoint(1, c2)
                                End If
                            Case p0.Equals(c2)
                                If p1.Equals(c1) Or p1.Equals(c4) Then
                                Else
                                    g1.InsertPoint(1, c1)
                                End If
                            Case p0.Equals(c3)
                                If p1.Equals(c1) Or p1.Equals(c4) Then
                                Else
                                    g1.InsertPoint(1, c1)
                                End If
                            Case p0.Equals(c4)
                                If p1.Equals(c2) Or p1.Equals(c3) Then
                                Else
                                    g1.InsertPoint(1, c2)
                                End If
                        End Select
                    End If
                Else

                    ' Each interior point is checked against its neighbours. If they share an X or
                    ' a Y, it is removed. Otherwise, unless it already sits on one of their
                    ' rectangle's two free corners, it moves to one: with (0,0) and (40,30) around
                    ' it, (10,5) moves to (40,0).
                    For ind = 2 To g1.PointsCount - 1
                        Dim p0, p1, p2 As PointF
                        Dim cornerRectangle As RectangleF
                        Dim c1 As PointF
                        Dim c2 As PointF
                        Dim c3 As PointF
                        Dim c4 As PointF
                        ' The For limit is fixed when the loop starts, so after removals the index
                        ' can pass the end of the shrunken list; this Try and the exit check at
                        ' the bottom end the loop instead.
                        Try


                            p0 = g1.GetPoint(ind - 2)
                            p1 = g1.GetPoint(ind - 1)
                            p2 = g1.GetPoint(ind)
                        Catch ex As Exception

                            Exit For
                        End Try

                        If p0.X = p2.X Or p0.Y = p2.Y Then
                            g1.RemovePoint(ind - 1)
                            changed = True
                        Else
                            cornerRectangle = AFTDiagram.AFTGetRectangleFrom2Points(p0, p2)

                            c1 = New PointF(cornerRectangle.Left, cornerRectangle.Top)
                            c2 = New PointF(cornerRectangle.Right, cornerRectangle.Top)
                            c3 = New PointF(cornerRectangle.Left, cornerRectangle.Bottom)
                            c4 = New PointF(cornerRectangle.Right, cornerRectangle.Bottom)

                            Select Case True
                                Case p0.Equals(c1)
                                    If p1.Equals(c2) Or p1.Equals(c3) Then
                                    Else
                                        g1.SetPoint(ind - 1, c2)
                                        changed = True
                                    End If
                                Case p0.Equals(c2)
                                    If p1.Equals(c1) Or p1.Equals(c4) Then
                                    Else
                                        g1.SetPoint(ind - 1, c1)
                                        changed = True
                                    End If
                                Case p0.Equals(c3)
                                    If p1.Equals(c1) Or p1.Equals(c4) Then
                                    Else
                                        g1.SetPoint(ind - 1, c1)
                                        changed = True
                                    End If
                                Case p0.Equals(c4)
                                    If p1.Equals(c2) Or p1.Equals(c3) Then
                                    Else
                                        g1.SetPoint(ind - 1, c2)
                                        changed = True
                                    End If
                            End Select
                        End If

                        If ind = g1.PointsCount - 1 Then Exit For
                    Next
                End If

                Dim l1 As New List(Of PointF)
                For ind = 0 To g1.PointsCount - 1
                    l1.Add(g1.GetPoint(ind))
                Next


                CType(Me.RealLink, Northwoods.Go.GoStroke).SetPoints(l1.ToArray)
                ' UpdateLabel(True) runs only when the shape was touched, and any error from it is
                ' absorbed so it cannot undo the points already written.
                If changed Then
                    Try
                        If AFTPipe Is Nothing Then
                        Else
                            AFTPipe.UpdateLabel(True)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
            ' Isometric style also works on a copy. A two-point pipe gets one middle point that
            ' GetIsoPoints computes from the ends with (p0.X, p1.Y) as a guide. For longer pipes,
            ' each interior point is recomputed from its neighbours, with the current point passed
            ' as both guide and result. UpdateLabel runs every time here, not only on change.
            If view.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then 'Isometric style
                Dim g1 As Northwoods.Go.GoStroke
                g1 = CType(Me.RealLink.Copy, Northwoods.Go.GoStroke)

                If g1.PointsCount = 2 Then ' most common case (one segment) with movement in X or Y direction
                    Dim p0, p1, p2 As PointF
                    Dim c1 As PointF

                    p0 = g1.GetPoint(0)
                    p1 = g1.GetPoint(1)
                    'calculate the position of iso point through code is more accurate than calculate it through transformation
                    AFTDiagramPipeRealLink.GetIsoPoints(p0, p1, New PointF(p0.X, p1.Y), c1) 'c1 = corresponding iso point
                    g1.InsertPoint(1, c1)
                Else
                    Dim ind As Integer
                    For ind = 2 To g1.PointsCount - 1
                        Dim p0, p1, p2 As PointF
                        Dim c1 As PointF
                        Try
                            p0 = g1.GetPoint(ind - 2)
                            p1 = g1.GetPoint(ind - 1)
                            p2 = g1.GetPoint(ind) ' current point to be moved
                        Catch ex As Exception
                            Exit For
                        End Try
                        AFTDiagramPipeRealLink.GetIsoPoints(p0, p2, p1, p1)
                        g1.SetPoint(ind - 1, p1)

                        If ind = g1.PointsCount - 1 Then Exit For
                    Next

                End If

                Dim l1 As New List(Of PointF)
                For ind = 0 To g1.PointsCount - 1
                    l1.Add(g1.GetPoint(ind))
                Next


                CType(Me.RealLink, Northwoods.Go.GoStroke).SetPoints(l1.ToArray)

                Try
                    If AFTPipe Is Nothing Then
                    Else
                        AFTPipe.UpdateLabel(True)
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub


#End Region

End Class
