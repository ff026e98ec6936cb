' Stand-in for Northwoods Go (GoDiagram): the background grid of a view (GoGrid) and its enums.
Imports System.Drawing.Drawing2D

Namespace Northwoods.Go

    ''' <summary>
    ''' Imitates a view's background grid. Paint takes the area to draw from the view's PaintRect,
    ''' or from the Graphics clip when no view is given, and draws lines, dots or crosses according
    ''' to Style. Each of these drawings starts at the first cell index at or before the area's left
    ''' and top edges and steps until it passes the right and bottom. The grid origin is Origin,
    ''' offset by Bounds when OriginRelative is set. SnapPoint rounds a point to the nearest cell
    ''' corner from that same origin, and does so only when both cell dimensions are positive. In
    ''' this stub, a grid denser than 2000 lines per axis, or 1000 cells for dots and crosses, is
    ''' not drawn at all. Dots are drawn as 1×1 squares in LineColor, and each cross is a quarter of
    ''' a cell wide and high.
    ''' </summary>
    Public Enum GoViewGridStyle
        None = 0
        Dot = 1
        Cross = 2
        Line = 3
    End Enum

    Public Enum GoViewSnapStyle
        None = 0
        Jump = 1
        After = 2
    End Enum

    ''' <summary>A grid of cells: draws lines, dots or crosses and snaps points to the nearest cell corner.</summary>
    <Serializable()> Public Class GoGrid
        Inherits GoRectangle

        Public Sub New()
            MyBase.New()
            Selectable = False
            Movable = False
            Bounds = New RectangleF(-100000, -100000, 200000, 200000)
        End Sub

        Public Property CellSize As SizeF = New SizeF(50, 50)
        Public Property Origin As PointF
        Public Property OriginRelative As Boolean
        Public Property Style As GoViewGridStyle = GoViewGridStyle.None
        Public Property SnapDrag As GoViewSnapStyle = GoViewSnapStyle.None
        Public Property SnapResize As GoViewSnapStyle = GoViewSnapStyle.None
        Public Property LineColor As Color = Color.LightGray
        Public Property LineWidth As Single = 0
        Public Property LineDashStyle As DashStyle = DashStyle.Solid
        Public Property LineDashPattern As Single()
        Public Property MajorLineColor As Color = Color.Gray
        Public Property MajorLineWidth As Single = 0
        Public Property MajorLineDashStyle As DashStyle = DashStyle.Solid
        Public Property MajorLineDashPattern As Single()
        Public Property MajorLineFrequency As Size = New Size(0, 0)

        Private mUnboundedSpots As Integer
        Public Overridable Property UnboundedSpots As Integer
            Get
                Return mUnboundedSpots
            End Get
            Set(value As Integer)
                mUnboundedSpots = value
            End Set
        End Property

        Private Function GridOrigin() As PointF
            If OriginRelative Then Return New PointF(Bounds.X + Origin.X, Bounds.Y + Origin.Y)
            Return Origin
        End Function

        Public Overridable Function CanSnapPoint(p As PointF, obj As GoObject, view As GoView) As Boolean
            Return CellSize.Width > 0 AndAlso CellSize.Height > 0
        End Function

        ''' <summary>The grid corner nearest p.</summary>
        Public Overridable Function SnapPoint(p As PointF, obj As GoObject, view As GoView) As PointF
            If Not CanSnapPoint(p, obj, view) Then Return p
            Dim o As PointF = GridOrigin()
            Dim x As Single = CSng(Math.Round((p.X - o.X) / CellSize.Width) * CellSize.Width + o.X)
            Dim y As Single = CSng(Math.Round((p.Y - o.Y) / CellSize.Height) * CellSize.Height + o.Y)
            Return New PointF(x, y)
        End Function

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            Dim clip As RectangleF = If(view IsNot Nothing, view.PaintRect, g.ClipBounds)
            Select Case Style
                Case GoViewGridStyle.Line
                    DrawGridLines(g, view, clip)
                Case GoViewGridStyle.Dot
                    DrawGridDots(g, view, clip)
                Case GoViewGridStyle.Cross
                    DrawGridCrosses(g, view, New SizeF(CellSize.Width / 4, CellSize.Height / 4), clip)
            End Select
        End Sub

        Private Function FirstLine(start As Single, origin As Single, cell As Single) As Integer
            Return CInt(Math.Floor((start - origin) / cell))
        End Function

        Private Function MakePen(major As Boolean, view As GoView) As Pen
            Dim p As New Pen(If(major, MajorLineColor, LineColor), If(major, MajorLineWidth, LineWidth))
            Dim ds As DashStyle = If(major, MajorLineDashStyle, LineDashStyle)
            Dim pat As Single() = If(major, MajorLineDashPattern, LineDashPattern)
            If ds = DashStyle.Custom AndAlso pat IsNot Nothing AndAlso pat.Length > 0 Then
                p.DashPattern = pat
            ElseIf ds <> DashStyle.Custom Then
                p.DashStyle = ds
            End If
            Return p
        End Function

        Protected Overridable Sub DrawGridLines(g As Graphics, view As GoView, clipRect As RectangleF)
            If CellSize.Width <= 0 OrElse CellSize.Height <= 0 Then Return
            Dim o As PointF = GridOrigin()
            Dim r As RectangleF = RectangleF.Intersect(clipRect, Bounds)
            Dim cw As Single = CellSize.Width, ch As Single = CellSize.Height
            If r.Width / cw > 2000 OrElse r.Height / ch > 2000 Then Return
            Using minor As Pen = MakePen(False, view), major As Pen = MakePen(True, view)
                Dim i0 As Integer = FirstLine(r.X, o.X, cw)
                Dim i As Integer = i0
                While o.X + i * cw <= r.Right
                    Dim x As Single = o.X + i * cw
                    Dim isMajor As Boolean = MajorLineFrequency.Width > 0 AndAlso i Mod MajorLineFrequency.Width = 0
                    g.DrawLine(If(isMajor, major, minor), x, r.Y, x, r.Bottom)
                    i += 1
                End While
                Dim j As Integer = FirstLine(r.Y, o.Y, ch)
                While o.Y + j * ch <= r.Bottom
                    Dim y As Single = o.Y + j * ch
                    Dim isMajor As Boolean = MajorLineFrequency.Height > 0 AndAlso j Mod MajorLineFrequency.Height = 0
                    g.DrawLine(If(isMajor, major, minor), r.X, y, r.Right, y)
                    j += 1
                End While
            End Using
        End Sub

        Protected Overridable Sub DrawGridDots(g As Graphics, view As GoView, clipRect As RectangleF)
            If CellSize.Width <= 0 OrElse CellSize.Height <= 0 Then Return
            Dim o As PointF = GridOrigin()
            Dim r As RectangleF = RectangleF.Intersect(clipRect, Bounds)
            Dim cw As Single = CellSize.Width, ch As Single = CellSize.Height
            If r.Width / cw > 1000 OrElse r.Height / ch > 1000 Then Return
            Using br As New SolidBrush(LineColor)
                Dim i As Integer = FirstLine(r.X, o.X, cw)
                While o.X + i * cw <= r.Right
                    Dim j As Integer = FirstLine(r.Y, o.Y, ch)
                    While o.Y + j * ch <= r.Bottom
                        g.FillRectangle(br, o.X + i * cw, o.Y + j * ch, 1, 1)
                        j += 1
                    End While
                    i += 1
                End While
            End Using
        End Sub

        Protected Overridable Sub DrawGridCrosses(g As Graphics, view As GoView, cross As SizeF, clipRect As RectangleF)
            If CellSize.Width <= 0 OrElse CellSize.Height <= 0 Then Return
            Dim o As PointF = GridOrigin()
            Dim r As RectangleF = RectangleF.Intersect(clipRect, Bounds)
            Dim cw As Single = CellSize.Width, ch As Single = CellSize.Height
            If r.Width / cw > 1000 OrElse r.Height / ch > 1000 Then Return
            Using p As Pen = MakePen(False, view)
                Dim i As Integer = FirstLine(r.X, o.X, cw)
                While o.X + i * cw <= r.Right
                    Dim j As Integer = FirstLine(r.Y, o.Y, ch)
                    While o.Y + j * ch <= r.Bottom
                        Dim x As Single = o.X + i * cw, y As Single = o.Y + j * ch
                        g.DrawLine(p, x - cross.Width / 2, y, x + cross.Width / 2, y)
                        g.DrawLine(p, x, y - cross.Height / 2, x, y + cross.Height / 2)
                        j += 1
                    End While
                    i += 1
                End While
            End Using
        End Sub
    End Class

End Namespace
